' Clears traces of user activity on Windows, either by emptying folders or by deleting registry
' keys and values through the Registry helper held in reg. The built-in Erase methods first read
' an on/off flag under the application's settings key in CurrentUser, and only act when ToBool
' turns that stored text into True. Plug-in support works in two steps: GetPlugIns parses each
' file in the Plug-Ins folder into PlugIn objects with Action entries, and DeletePlugIns then runs
' those actions as registry value deletions, registry key deletions or file sweeps. Most file and
' folder errors are swallowed, so a locked item is skipped and the rest of the sweep carries on.
Imports System.IO

Public Class Manager

    ''' <summary>
    ''' Every registry read and delete in this class goes through this one helper instance.
    ''' </summary>
    Private reg As New SELVEREN.Registry.Registry
    ''' <summary>
    ''' Holds the collection that the last call to GetPlugIns built.
    ''' </summary>
    Private _plugins As New Collection

    ''' <summary>
    ''' The flag is read from a value named like the method, and the RecentDocs subkey is deleted
    ''' under the Explorer key.
    ''' </summary>
    Public Sub EraseRecDocs()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MyRecentDocs")) = True Then
            reg.DeleteRegistrySubKey(Microsoft.Win32.RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer", "RecentDocs")
        End If
    End Sub

    Public Sub EraseTempFiles()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "TempFiles")) = True Then
            ' The path is built from the current user name under the per-user profile root, so
            ' only the signed-in user's temp folder is emptied.
            CleanDirectory("C:\Documents and Settings\" & Environment.UserName & "\Local Settings\Temp")
        End If
    End Sub

    Public Sub EraseIEHistory()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IEHistory")) = True Then
            CleanDirectory("C:\Documents and Settings\" & Environment.UserName & "\Local Settings\History")
        End If
    End Sub

    Public Sub EraseIECookies()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IECookies")) = True Then
            CleanDirectory("C:\Documents and Settings\" & Environment.UserName & "\Cookies")
        End If
    End Sub

    Public Sub EraseIEFiles()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IEFiles")) = True Then
            CleanDirectory("C:\Documents and Settings\" & Environment.UserName & "\Local Settings\Temporary Internet Files")
        End If
    End Sub

    Public Sub EraseAutoCompleteHistory()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "AutoCompleteHistory")) = True Then
            ' TypedURLs is deleted as a whole subkey, which removes every typed address it holds
            ' at once.
            reg.DeleteRegistrySubKey(Microsoft.Win32.RegistryHive.CurrentUser, "Software\Microsoft\Internet Explorer", "TypedURLs")
        End If
    End Sub

    Public Sub EraseMPRecentFiles()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MPRecentFiles")) = True Then
            reg.DeleteRegistrySubKey(Microsoft.Win32.RegistryHive.CurrentUser, "Software\Microsoft\MediaPlayer\Player", "RecentFileList")
        End If
    End Sub

    Public Sub EraseMPURLs()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MPURLs")) = True Then
            reg.DeleteRegistrySubKey(Microsoft.Win32.RegistryHive.CurrentUser, "Software\Microsoft\MediaPlayer\Player", "RecentURLList")
        End If
    End Sub

    ''' <summary>
    ''' The Run value under LocalMachine is named "Clean" plus the user name plus "Index.dat".
    ''' ToBool returns True only when that value holds exactly the quoted batch path (or the quoted
    ''' auto command line), so a Run entry with any other text is left in place.
    ''' </summary>
    Public Sub RemoveIndexDatRegEntry()
        If ToBool(reg.ReadRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Run", "Clean" & Environment.UserName & "Index.dat")) = True Then
            reg.DeleteRegistryItem(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Run", "Clean" & Environment.UserName & "Index.dat")
            Try
                ' The batch file is removed after its Run entry, and a failure to delete it is
                ' ignored.
                If File.Exists("C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & Environment.UserName & ".bat") = True Then
                    File.Delete("C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & Environment.UserName & ".bat")
                End If
            Catch ex As Exception
                'nop
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes a per-user batch file of quoted del commands that target the index.dat files under
    ''' the cookie, history, temporary internet file and user data folders.
    ''' </summary>
    Public Sub CreateIndexDatCleanBat()
        Dim dirPath As String
        Dim sw As StreamWriter

        Try
            ' Any older copy is deleted first, so File.CreateText below starts from an empty file.
            If File.Exists("C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & Environment.UserName & ".bat") = True Then
                File.Delete("C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & Environment.UserName & ".bat")
            End If
        Catch ex As Exception
            'nop
        End Try

        Try
            sw = File.CreateText("C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & Environment.UserName & ".bat")

            ' Chr(34) wraps each path in double quotes because these profile paths contain spaces.
            sw.WriteLine("del " & Chr(34) & "C:\Documents and Settings\" & Environment.UserName & "\Cookies\index.dat" & Chr(34))
            sw.WriteLine("del " & Chr(34) & "C:\Documents and Settings\" & Environment.UserName & "\Local Settings\History\History.IE5\index.dat" & Chr(34))

            ' The history subfolders are listed now, when the file is written, so folders created
            ' later get no del line.
            For Each dirPath In Directory.GetDirectories("C:\Documents and Settings\" & Environment.UserName & "\Local Settings\History\History.IE5")
                sw.WriteLine("del " & Chr(34) & dirPath & "\index.dat" & Chr(34))
            Next

            sw.WriteLine("del " & Chr(34) & "C:\Documents and Settings\" & Environment.UserName & "\Local Settings\Temporary Internet Files\Content.IE5\index.dat" & Chr(34))
            sw.WriteLine("del " & Chr(34) & "C:\Documents and Settings\" & Environment.UserName & "\UserData\index.dat" & Chr(34))

            sw.Flush()
            sw.Close()
        Catch ex As Exception
            'nop
        Finally
            If Not sw Is Nothing Then sw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads every file in the Plug-Ins folder next to this assembly as key=value lines and returns
    ''' one PlugIn per file. If the folder is missing, the collection comes back empty.
    ''' </summary>
    Public Function GetPlugIns() As Collection
        Dim plugdir As String
        Dim plugin As SELVEREN.Objects.PlugIn
        Dim action As SELVEREN.Objects.Action

        Dim col As New Collection
        Dim pathParts() As String

        pathParts = Reflection.Assembly.GetExecutingAssembly.Location.Split("\")
        ' For a location of C:\App\bin\Tool.dll, the last part "Tool.dll" is replaced with
        ' nothing, which gives C:\App\bin\Plug-Ins.
        plugdir = Reflection.Assembly.GetExecutingAssembly.Location.Replace(pathParts(pathParts.Length - 1), "") & "Plug-Ins"

        If Directory.Exists(plugdir) Then
            Dim file, line, parts() As String
            Dim key As String
            For Each file In Directory.GetFiles(plugdir)
                Dim sr As New StreamReader(file)
                plugin = New SELVEREN.Objects.PlugIn
                ' FileName keeps only the name by removing the folder prefix and its backslash.
                plugin.FileName = file.Replace(plugdir & "\", "")
                plugin.FilePath = file

                Do While sr.Peek > -1
                    line = sr.ReadLine
                    ' For "AppName=Foo=Bar", parts holds AppName, Foo and Bar, and only "Foo" is
                    ' kept as the value. Lines without "=" are skipped.
                    parts = line.Split("=")
                    If line.IndexOfAny("=") > -1 Then
                        ' Keys are compared upper-cased, so "appname" and "APPNAME" both match,
                        ' while the value keeps its case. A repeated scalar key overwrites the
                        ' earlier one.
                        key = parts(0).ToUpper
                        If key = "AppName".ToUpper Then
                            plugin.AppName = parts(1)
                        ElseIf key = "AppPublisher".ToUpper Then
                            plugin.AppPublisher = parts(1)
                        ElseIf key = "AppVersion".ToUpper Then
                            plugin.AppVersion = parts(1)
                        ElseIf key = "PHEPublisher".ToUpper Then
                            plugin.PHEPublisher = parts(1)
                        ElseIf key = "PHEDescription".ToUpper Then
                            plugin.PHEDescription = parts(1)
                        ElseIf key = "Action".ToUpper Then
                            ' Every Action line adds a new Action, so a plug-in can carry any
                            ' number of them, kept in file order.
                            action = New SELVEREN.Objects.Action
                            action.Value = parts(1)
                            plugin.Actions.Add(action)
                            action = Nothing
                        End If
                    End If
                Loop
                sr.Close()
                col.Add(plugin)
            Next
        End If

        _plugins = col

        Return col
    End Function

    ''' <summary>
    ''' Deletes the files in a folder whose extension equals _fileext, or every file when _fileext
    ''' is ".*", then recurses into the subfolders.
    ''' </summary>
    Private Sub CleanPlugInDirectory(ByVal _path As String, ByVal _fileext As String)
        Dim filePath As String
        Dim dirPath, ext As String
        Dim pathParts() As String

        ' For "C:\X\Logs\*.log", ext is "log" and dirPath becomes "C:\X\Logs". For
        ' "C:\X\Logs\*.*", ext is "*" and dirPath is the same folder.
        pathParts = _path.Split(".")
        ext = pathParts(pathParts.Length - 1)
        dirPath = _path.Replace("\*." & ext, "")

        If Directory.Exists(dirPath) Then
            Dim subDir As String

            For Each filePath In Directory.GetFiles(dirPath)
                Try
                    ' The first Case compares against this file's own extension, so a ".log"
                    ' argument deletes only .log files.
                    Select Case _fileext
                        Case Path.GetExtension(filePath)
                            File.Delete(filePath)
                        Case ".*"
                            File.Delete(filePath)
                    End Select
                Catch ex As Exception
                    'nop
                End Try
            Next

            ' Subfolders are passed without a wildcard, so their split finds no pattern and
            ' Replace leaves the path unchanged.
            For Each subDir In Directory.GetDirectories(dirPath)
                CleanPlugInDirectory(subDir, _fileext)
                Try
                    ' Directory.Delete without the recursive flag succeeds only once the folder is
                    ' empty, so a subfolder that still holds non-matching files stays in place.
                    Directory.Delete(subDir)
                Catch ex As Exception
                    'nop
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs each action of each plug-in in order. The number after "|" selects the work: 1 deletes
    ''' a registry value, 2 deletes a registry subkey, and 3 sweeps files. Any other type is
    ''' ignored.
    ''' </summary>
    Public Sub DeletePlugIns(ByVal _plugincol As Collection)
        Dim entry As SELVEREN.Registry.Registry.RegVal
        Dim plugin As SELVEREN.Objects.PlugIn
        Dim action As SELVEREN.Objects.Action
        Dim pathParts As String()
        Dim actionParts As String()
        Dim actionType As String
        Dim systemDirParts() As String

        For Each plugin In _plugincol
            For Each action In plugin.Actions

                ' A fresh RegVal for every action makes the Subkey concatenation below start empty
                ' each time.
                entry = New SELVEREN.Registry.Registry.RegVal

                ' An action has the form "PATH|type". A missing "|" makes actionParts(1) throw,
                ' which stops the whole run.
                actionParts = action.Value.Split("|")
                ' "[USER]" is replaced before splitting, so a user name becomes part of the path.
                pathParts = actionParts(0).Replace("[USER]", Environment.UserName).Split("\")

                actionType = actionParts(1).Trim

                'Full registry string, RegItem, value of RegItem is associated with.
                '[PATH]|1
                If actionType = "1" Then
                    ' For "H\Software\App\Recent", Hive is "H", Subkey is "Software\App" and
                    ' RegItem is "Recent", with "[USER]" replaced in every part.
                    entry.FullPath = actionParts(0).Replace("[USER]", Environment.UserName)
                    entry.Hive = pathParts(0)
                    entry.RegItem = pathParts(pathParts.Length - 1)

                    ' The backslash goes only between middle parts. With just two parts the loop
                    ' does not run and Subkey stays unset.
                    For a As Integer = 1 To pathParts.Length - 2
                        entry.Subkey &= pathParts(a)
                        If a < pathParts.Length - 2 Then
                            entry.Subkey &= "\"
                        End If
                    Next

                    DeleteRegVals(entry)

                    'Full registry string, RegItem, value of RegItem is not associated with.
                    'This deletes the registry item with the value attached.
                    '[PATH]|2
                ElseIf actionType = "2" Then
                    entry.FullPath = actionParts(0).Replace("[USER]", Environment.UserName)
                    entry.Hive = pathParts(0)
                    entry.RegItem = pathParts(pathParts.Length - 1)

                    For a As Integer = 1 To pathParts.Length - 2
                        entry.Subkey &= pathParts(a)
                        If a < pathParts.Length - 2 Then
                            entry.Subkey &= "\"
                        End If
                    Next
                    ' Unlike type 1, the last part is treated as a subkey name, so the whole key
                    ' is removed along with its values.
                    DeleteRegDirs(entry)

                    '[PATH]|3
                ElseIf actionType = "3" Then
                    systemDirParts = System.Environment.SystemDirectory.Split("\")
                    ' For a system directory of C:\WINDOWS\system32, the second part "WINDOWS"
                    ' replaces "[WINDOWS]".
                    entry.FullPath = actionParts(0).Replace("[USER]", Environment.UserName).Replace("[WINDOWS]", systemDirParts(1))
                    ' The extension of the pattern path, such as ".log" or ".*", becomes the
                    ' filter that CleanPlugInDirectory matches against.
                    CleanPlugInDirectory(entry.FullPath, Path.GetExtension(entry.FullPath))
                End If

                entry = Nothing

            Next
        Next
    End Sub

    ''' <summary>
    ''' Turns stored setting text into a flag. "1" and "yes" give True, as do the two exact quoted
    ''' command lines the Run key may hold. "0", "no", empty text and anything else not listed give
    ''' False.
    ''' </summary>
    Public Function ToBool(ByVal value As String) As Boolean
        Select Case value
            Case 0
                Return False
            Case 1
                Return True
            Case "0"
                Return False
            Case "1"
                Return True
            Case ""
                Return False
            Case "yes"
                Return True
            Case "no"
                Return False
            ' This text has to match, quotes included, the command line stored in the Run value
            ' that RemoveIndexDatRegEntry checks.
            Case Chr(34) & "C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & Environment.UserName & ".bat" & Chr(34)
                Return True
            Case Chr(34) & "C:\Program Files\ValroVex\PrivacyHistoryEraser\Privacy History Eraser.exe" & Chr(34) & " auto"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Empties a folder depth-first. Files go first, then each subfolder is cleaned and removed,
    ''' while the root folder itself is kept.
    ''' </summary>
    Private Sub CleanDirectory(ByVal path As String)
        If Directory.Exists(path) Then
            Dim filePath As String
            For Each filePath In Directory.GetFiles(path)
                Try
                    File.Delete(filePath)
                Catch ex As Exception
                    'nop
                End Try
            Next

            Dim dir As String
            For Each dir In Directory.GetDirectories(path)
                CleanDirectory(dir)
                Try
                    ' The non-recursive delete only works once the cleaning above has emptied the
                    ' subfolder, so a locked file keeps its folder.
                    Directory.Delete(dir)
                Catch ex As Exception
                    'nop
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' The Hive text is converted with CType to a RegistryHive, and RegItem is removed as a subkey
    ''' under Subkey.
    ''' </summary>
    Public Sub DeleteRegDirs(ByVal entry As SELVEREN.Registry.Registry.RegVal)
        reg.DeleteRegistrySubKey(CType(entry.Hive, Microsoft.Win32.RegistryHive), entry.Subkey, entry.RegItem)
    End Sub

    ''' <summary>
    ''' Removes RegItem as a single value under Subkey, and leaves the key itself in place.
    ''' </summary>
    Public Sub DeleteRegVals(ByVal entry As SELVEREN.Registry.Registry.RegVal)
        reg.DeleteRegistryItem(CType(entry.Hive, Microsoft.Win32.RegistryHive), entry.Subkey, entry.RegItem)
    End Sub

    ''' <summary>
    ''' Only FullPath is used here, and its contents are removed while the folder itself stays.
    ''' </summary>
    Public Sub DeleteFileDirs(ByVal entry As SELVEREN.Registry.Registry.RegVal)
        CleanDirectory(entry.FullPath)
    End Sub

End Class
