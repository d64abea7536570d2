Imports System.IO
Imports Microsoft.Win32
Imports Xunit

Public Class ManagerTests
    Inherits WorkFolderTest

    ''' <summary>
    ''' xUnit builds a new instance for each test. The Manager reads its flags from the registry on
    ''' each call, as the flag toggling between calls below shows.
    ''' </summary>
    Private ReadOnly man As New SELVEREN.Manager.Manager

    <Fact>
    Public Sub ToBoolRules()
        ' True only for exactly what the program stores as on: "1", "yes", the quoted batch path,
        ' and the quoted program path with " auto".
        For Each onValue As String In New String() {"1", "yes", """C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & user & ".bat""", """C:\Program Files\ValroVex\PrivacyHistoryEraser\Privacy History Eraser.exe"" auto"}
            Assert.True(man.ToBool(onValue), onValue)
        Next
        ' Close variants read as off: "Yes" in capitals, "2", the unquoted batch path, the program
        ' path without " auto", "" and Nothing.
        For Each offValue As String In New String() {"0", "no", "", Nothing, "2", "Yes", "C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & user & ".bat", """C:\Program Files\ValroVex\PrivacyHistoryEraser\Privacy History Eraser.exe"""}
            Assert.False(man.ToBool(offValue), offValue)
        Next
    End Sub

    <Fact>
    Public Sub EraseRecDocsClearsRecentDocsOnlyWhileItsFlagIsOn()
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\RecentDocs", "a", "notepad")

        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "MyRecentDocs", 0)
        man.EraseRecDocs()
        Assert.Equal("notepad", reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\RecentDocs", "a"))

        ' With the flag on, the whole RecentDocs key is deleted, not just its value.
        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "MyRecentDocs", 1)
        man.EraseRecDocs()
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\RecentDocs"))
    End Sub

    <Fact>
    Public Sub EraseTempFilesEmptiesTheTempFolderOnlyWhileItsFlagIsOn()
        Dim temp As String = "C:\Documents and Settings\" & user & "\Local Settings\Temp"
        Directory.CreateDirectory(Path.Combine(temp, "sub"))
        File.WriteAllText(Path.Combine(temp, "a.tmp"), "a")
        File.WriteAllText(Path.Combine(temp, "sub", "b.tmp"), "b")

        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "TempFiles", 0)
        man.EraseTempFiles()
        Assert.True(File.Exists(Path.Combine(temp, "a.tmp")))

        ' Files and subfolders go, but the Temp folder itself remains.
        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "TempFiles", 1)
        man.EraseTempFiles()
        Assert.True(Directory.Exists(temp))
        Assert.Empty(Directory.GetFileSystemEntries(temp))
    End Sub

    <Fact>
    Public Sub GetPlugInsReadsEveryFileOfThePlugInsFolder()
        ' With no Plug-Ins folder there are no plug-ins, and no error.
        Assert.Equal(0, man.GetPlugIns.Count)

        ' Keys match regardless of case. AppVersion "2.0=beta" reads as "2.0", so the value stops
        ' at a second "=". A line without "=" is skipped. Each Action line is added to Actions in
        ' file order, starting at 1.
        WritePlugIn(
            "appname=Editor", "AppVersion=2.0=beta", "APPPUBLISHER=Maker", "PHEPublisher=Writer",
            "PHEDescription=Cleans the editor", "Not a key", "Action=HKEY_CURRENT_USER\Software\Editor\Recent|1",
            "Action=HKEY_CURRENT_USER\Software\Editor\MRU|2")
        ' An empty file still counts as a plug-in with an empty AppName, so the count is 2.
        File.WriteAllText(Path.Combine("Plug-Ins", "empty.ini"), "")

        Dim plugins As Collection = man.GetPlugIns
        Assert.Equal(2, plugins.Count)
        Dim editor As SELVEREN.Objects.PlugIn = (From p As SELVEREN.Objects.PlugIn In plugins Where p.AppName <> "").Single
        Assert.Equal("2.0", editor.AppVersion)
        Assert.Equal("Maker", editor.AppPublisher)
        Assert.Equal("Writer", editor.PHEPublisher)
        Assert.Equal("Cleans the editor", editor.PHEDescription)
        Assert.Equal(2, editor.Actions.Count)
        Assert.Equal("HKEY_CURRENT_USER\Software\Editor\Recent|1", editor.Actions(1).Value)
        Assert.Equal("HKEY_CURRENT_USER\Software\Editor\MRU|2", editor.Actions(2).Value)
    End Sub

    <Fact>
    Public Sub DeletePlugInsRemovesTheRegistryValueAndKeyTheActionsName()
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Editor", "Recent", "file.txt")
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Editor", "Kept", "yes")
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Editor\MRU\Deep", "a", "file.txt")
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Editor\" & user, "Recent", "file.txt")
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Editor\" & user & "\MRU", "a", "file.txt")
        ' An action ending in |1 deletes that value and leaves its neighbours, such as Kept. One
        ' ending in |2 deletes the key with its subkeys. [USER] is replaced with the user name.
        WritePlugIn("Action=HKEY_CURRENT_USER\Software\Editor\Recent|1", "Action=HKEY_CURRENT_USER\Software\Editor\MRU|2",
                    "Action=HKEY_CURRENT_USER\Software\Editor\[USER]\Recent|1", "Action=HKEY_CURRENT_USER\Software\Editor\[USER]\MRU|2")

        man.DeletePlugIns(man.GetPlugIns)

        Assert.Null(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Editor", "Recent"))
        Assert.Equal("yes", reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Editor", "Kept"))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Editor\MRU"))
        Assert.Null(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Editor\" & user, "Recent"))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Editor\" & user & "\MRU"))
    End Sub

    <Fact>
    Public Sub IndexDatBatchIsWrittenAndItsRunEntryRemovedOnlyWhenItIsOurs()
        Dim bat As String = "C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & user & ".bat"
        Dim history As String = "C:\Documents and Settings\" & user & "\Local Settings\History\History.IE5"
        Directory.CreateDirectory(Path.Combine(history, "MSHist01"))

        man.CreateIndexDatCleanBat()

        Dim lines As String() = File.ReadAllLines(bat)
        ' The Cookies index.dat comes first, then one line for each History.IE5 subfolder, and
        ' UserData comes last. With no History folder, only those two lines are written.
        Assert.Equal("del ""C:\Documents and Settings\" & user & "\Cookies\index.dat""", lines(0))
        Assert.Contains("del """ & Path.Combine(history, "MSHist01") & "\index.dat""", lines)
        Assert.Equal("del ""C:\Documents and Settings\" & user & "\UserData\index.dat""", lines.Last)

        Directory.Delete(history, True)
        man.CreateIndexDatCleanBat()
        Assert.Equal(2, File.ReadAllLines(bat).Length)

        Const Run As String = "Software\Microsoft\Windows\CurrentVersion\Run"
        ' Another program's data under the same entry name leaves both the entry and the batch
        ' file alone.
        reg.WriteRegistry(RegistryHive.LocalMachine, Run, "Clean" & user & "Index.dat", "other.bat")
        man.RemoveIndexDatRegEntry()
        Assert.Equal("other.bat", reg.ReadRegistry(RegistryHive.LocalMachine, Run, "Clean" & user & "Index.dat"))
        Assert.True(File.Exists(bat))

        ' Only when the entry's data is the quoted batch path are the entry and the file both
        ' removed.
        reg.WriteRegistry(RegistryHive.LocalMachine, Run, "Clean" & user & "Index.dat", """" & bat & """")
        man.RemoveIndexDatRegEntry()
        Assert.Null(reg.ReadRegistry(RegistryHive.LocalMachine, Run, "Clean" & user & "Index.dat"))
        Assert.False(File.Exists(bat))
    End Sub
End Class
