''' <summary>
''' Wraps the registry operations of Microsoft.Win32.Registry: write, read and delete by hive, plus
''' helpers that list a key's values into a typed collection. Each public method maps a RegistryHive
''' value to the matching root key, opens or creates the subkey, acts on it and closes it in a
''' Finally block. Every method swallows exceptions in an empty Catch, so callers get no error
''' signal; they see only an unchanged registry, an empty string or a short collection. The listing
''' helpers call ReadRegistry once per value name and read each value's data as a backslash path,
''' which they split into a RegVal.
''' </summary>
Public Class Registry

#Region " Write to Registry "
    ''' <summary>
    ''' Writes a string value under the given hive and subkey, creating the subkey if it does not
    ''' exist yet; a hive outside the seven cases leaves RegKey Nothing and nothing is written.
    ''' </summary>
    Public Sub WriteRegistry(ByVal hive As Microsoft.Win32.RegistryHive, ByVal subkey As String, ByVal item As String, ByVal value As String)
        Dim RegKey As Microsoft.Win32.RegistryKey
        Try

            ' CreateSubKey opens an existing key for writing or creates the whole path, so no
            ' separate existence check is needed.
            Select Case hive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    RegKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(subkey)
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    RegKey = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(subkey)
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(subkey)
                Case Microsoft.Win32.RegistryHive.DynData
                    RegKey = Microsoft.Win32.Registry.DynData.CreateSubKey(subkey)
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    RegKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(subkey)
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    RegKey = Microsoft.Win32.Registry.PerformanceData.CreateSubKey(subkey)
                Case Microsoft.Win32.RegistryHive.Users
                    RegKey = Microsoft.Win32.Registry.Users.CreateSubKey(subkey)
            End Select

            ' RegKey stays Nothing if the Select matched no case, which skips the write instead of
            ' raising.
            If Not RegKey Is Nothing Then
                RegKey.SetValue(item, value)
                ' Flush asks the system to commit the change at once rather than when the key is
                ' closed; the Close in Finally still runs afterwards.
                RegKey.Flush()
            End If

        Catch ex As Exception
        Finally
            ' Runs even when SetValue throws, so the handle is released in every path that opened
            ' a key.
            If Not RegKey Is Nothing Then RegKey.Close()
        End Try
    End Sub
#End Region

#Region " Read from Registry "
    ''' <summary>
    ''' Returns the data of a named value as a string, opening the key read-only (the False
    ''' argument), so it works without write access.
    ''' </summary>
    Public Function ReadRegistry(ByVal hive As Microsoft.Win32.RegistryHive, ByVal subkey As String, ByVal item As String) As String
        ' ReturnVal starts empty, so a missing key returns "" rather than Nothing.
        Dim ReturnVal As String = "", RegKey As Microsoft.Win32.RegistryKey
        Try
            Select Case hive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    RegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    RegKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.DynData
                    RegKey = Microsoft.Win32.Registry.DynData.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    RegKey = Microsoft.Win32.Registry.PerformanceData.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.Users
                    RegKey = Microsoft.Win32.Registry.Users.OpenSubKey(subkey, False)
            End Select
            ' GetValue returns Object and is converted to String implicitly; a missing value name
            ' gives Nothing, so the caller then receives Nothing, not "".
            If Not RegKey Is Nothing Then ReturnVal = RegKey.GetValue(item)
            ' If anything above throws, the empty Catch skips this Return and the function ends
            ' without one, giving the caller Nothing.
            Return (ReturnVal)
        Catch ex As Exception
        Finally
            If Not RegKey Is Nothing Then RegKey.Close()
        End Try
    End Function
#End Region

#Region " Delete Key and Its SubKeys "
    ''' <summary>
    ''' Removes subkey together with all its descendants, where subkey is a name relative to
    ''' subkeypath; the parent is opened writable (True) because the deletion is done through it.
    ''' </summary>
    Public Sub DeleteRegistrySubKey(ByVal hive As Microsoft.Win32.RegistryHive, ByVal subkeypath As String, ByVal subkey As String)
        Dim RegKey As Microsoft.Win32.RegistryKey
        Try
            Select Case hive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    RegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(subkeypath, True)
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    RegKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(subkeypath, True)
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(subkeypath, True)
                Case Microsoft.Win32.RegistryHive.DynData
                    RegKey = Microsoft.Win32.Registry.DynData.OpenSubKey(subkeypath, True)
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(subkeypath, True)
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    RegKey = Microsoft.Win32.Registry.PerformanceData.OpenSubKey(subkeypath, True)
                Case Microsoft.Win32.RegistryHive.Users
                    RegKey = Microsoft.Win32.Registry.Users.OpenSubKey(subkeypath, True)
            End Select
            ' DeleteSubKeyTree works on the child of RegKey, so passing the full path here instead
            ' of the child name would target a different key; a child that does not exist raises
            ' and is silently absorbed.
            If Not RegKey Is Nothing Then RegKey.DeleteSubKeyTree(subkey)
        Catch ex As Exception
        Finally
            If Not RegKey Is Nothing Then RegKey.Close()
        End Try
    End Sub
#End Region

#Region " Delete an Item "
    ''' <summary>
    ''' Deletes one named value from a key opened for writing; the key itself and its other values
    ''' stay in place.
    ''' </summary>
    Public Sub DeleteRegistryItem(ByVal hive As Microsoft.Win32.RegistryHive, ByVal subkey As String, ByVal item As String)
        Dim RegKey As Microsoft.Win32.RegistryKey
        Try
            Select Case hive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    RegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(subkey, True)
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    RegKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(subkey, True)
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(subkey, True)
                Case Microsoft.Win32.RegistryHive.DynData
                    RegKey = Microsoft.Win32.Registry.DynData.OpenSubKey(subkey, True)
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(subkey, True)
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    RegKey = Microsoft.Win32.Registry.PerformanceData.OpenSubKey(subkey, True)
                Case Microsoft.Win32.RegistryHive.Users
                    RegKey = Microsoft.Win32.Registry.Users.OpenSubKey(subkey, True)
            End Select
            ' DeleteValue raises when the name does not exist, and the empty Catch turns that into
            ' a silent no-op.
            If Not RegKey Is Nothing Then RegKey.DeleteValue(item)
        Catch ex As Exception
        Finally
            If Not RegKey Is Nothing Then RegKey.Close()
        End Try
    End Sub
#End Region

#Region " Read registry entries "

    ''' <summary>
    ''' Holds one listed entry: the raw data string in FullPath and the pieces the listing helpers
    ''' split out of it.
    ''' </summary>
    Public Class RegVal
        Private _fullpath As String = ""
        ''' <summary>
        ''' Defaults to CurrentUser, and the Hive setter leaves this field unchanged for any name it
        ''' does not recognise.
        ''' </summary>
        Private _hive As Microsoft.Win32.RegistryHive = Microsoft.Win32.RegistryHive.CurrentUser
        Private _subkey As String = ""
        Private _regitem As String = ""
        Private _regval As String = ""
        ' fullpath
        Property FullPath() As String
            Get
                Return (_fullpath)
            End Get
            Set(ByVal Value As String)
                _fullpath = Value
            End Set
        End Property
        ' hive
        Property Hive() As String
            Get
                ' CStr on the enum yields its underlying number as text, not an HKEY_ name, so the
                ' string read back differs from the one that was set.
                Return (CStr(_hive))
            End Get
            Set(ByVal Value As String)
                ' Compared in upper case, so "hkey_local_machine" matches too; an empty or unknown
                ' string, including the "" GetFileDirs assigns, matches no case and keeps the
                ' current hive.
                Select Case UCase(Value)
                    Case "HKEY_CLASSES_ROOT"
                        _hive = Microsoft.Win32.RegistryHive.ClassesRoot
                    Case "HKEY_CURRENT_CONFIG"
                        _hive = Microsoft.Win32.RegistryHive.CurrentConfig
                    Case "HKEY_CURRENT_USER"
                        _hive = Microsoft.Win32.RegistryHive.CurrentUser
                    Case "HKEY_LOCAL_MACHINE"
                        _hive = Microsoft.Win32.RegistryHive.LocalMachine
                    Case "HKEY_USERS"
                        _hive = Microsoft.Win32.RegistryHive.Users
                End Select
            End Set
        End Property
        ' subkey
        Property Subkey() As String
            Get
                Return (_subkey)
            End Get
            Set(ByVal Value As String)
                _subkey = Value
            End Set
        End Property
        ' regitem
        Property RegItem() As String
            Get
                Return (_regitem)
            End Get
            Set(ByVal Value As String)
                _regitem = Value
            End Set
        End Property
        ' regval
        Property RegVal() As String
            Get
                Return (_regval)
            End Get
            Set(ByVal Value As String)
                _regval = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed list of RegVal built on CollectionBase, so each member just forwards to the inner List
    ''' and casts on the way out.
    ''' </summary>
    Public Class RegValCollection
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' The CType on get fails only if something other than a RegVal was put into List by
        ''' another route.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As RegVal
            Get
                Return (CType(Me.List.Item(index), RegVal))
            End Get
            Set(ByVal Value As RegVal)
                Me.List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the index the new entry received, which is the count before the call.
        ''' </summary>
        Public Function Add(ByVal value As RegVal) As Integer
            Return (Me.List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As RegVal) As Integer
            Return (Me.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As RegVal)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As RegVal)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As RegVal) As Boolean
            Return (Me.List.Contains(value))
        End Function
    End Class

    ''' <summary>
    ''' Lists every value name of the key and turns each value's data into a RegVal, opening the key
    ''' read-only; a key that cannot be opened yields an empty collection.
    ''' </summary>
    Public Function GetRegDirs(ByVal Hive As Microsoft.Win32.RegistryHive, ByVal subkey As String) As RegValCollection
        Dim myreg As New RegValCollection, RegItemArr() As String, regsubitem As String, i As Integer
        Dim regkey As Microsoft.Win32.RegistryKey, myreadreg As RegVal, regstr As String
        Try
            Select Case Hive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    regkey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    regkey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.DynData
                    regkey = Microsoft.Win32.Registry.DynData.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    regkey = Microsoft.Win32.Registry.PerformanceData.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.Users
                    regkey = Microsoft.Win32.Registry.Users.OpenSubKey(subkey, False)
            End Select
            If Not regkey Is Nothing Then
                ' GetValueNames enumerates the values of this key only; subkeys are not visited.
                For Each regsubitem In regkey.GetValueNames
                    myreadreg = New RegVal
                    ' Reopens the same key through ReadRegistry for each name, so the data read
                    ' here is the value's content, which is then treated as a path.
                    regstr = ReadRegistry(Hive, subkey, regsubitem)
                    ' For example the data "HKEY_LOCAL_MACHINE\Software\App\Setting" splits into
                    ' four parts: the hive name, "Software", "App" and "Setting".
                    RegItemArr = Split(regstr, "\")
                    myreadreg.FullPath = regstr
                    ' The first part goes through the Hive setter, so only the five names it knows
                    ' change the hive; others leave CurrentUser.
                    myreadreg.Hive = RegItemArr(0)
                    myreadreg.Subkey = RegItemArr(1)
                    ' Joins the middle parts back onto Subkey: with four parts the loop runs for i
                    ' = 2 only, giving "Software\App"; with two parts it does not run.
                    For i = 2 To RegItemArr.Length - 2
                        myreadreg.Subkey = myreadreg.Subkey & "\" & RegItemArr(i)
                    Next
                    ' The last part becomes RegItem; with exactly two parts this is the same text
                    ' as Subkey, and with one part the earlier RegItemArr(1) raises and the Catch
                    ' ends the whole listing with the entries added so far.
                    myreadreg.RegItem = RegItemArr(RegItemArr.Length - 1)
                    myreadreg.RegVal = ""
                    myreg.Add(myreadreg)
                Next
            End If
        Catch ex As Exception
        Finally
            If Not regkey Is Nothing Then regkey.Close()
        End Try
        Return myreg
    End Function

    ''' <summary>
    ''' Follows exactly the steps of GetRegDirs, so a change to the splitting in one has to be
    ''' repeated in the other to keep both results alike.
    ''' </summary>
    Public Function GetRegVals(ByVal Hive As Microsoft.Win32.RegistryHive, ByVal subkey As String) As RegValCollection
        Dim myreg As New RegValCollection, RegItemArr() As String, regsubitem As String, i As Integer
        Dim regkey As Microsoft.Win32.RegistryKey, myreadreg As RegVal, regstr As String
        Try
            Select Case Hive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    regkey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    regkey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.DynData
                    regkey = Microsoft.Win32.Registry.DynData.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    regkey = Microsoft.Win32.Registry.PerformanceData.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.Users
                    regkey = Microsoft.Win32.Registry.Users.OpenSubKey(subkey, False)
            End Select
            If Not regkey Is Nothing Then
                For Each regsubitem In regkey.GetValueNames
                    myreadreg = New RegVal
                    ' As in GetRegDirs, the value's data, not its name, is what gets split into
                    ' hive, subkey and item below.
                    regstr = ReadRegistry(Hive, subkey, regsubitem)
                    RegItemArr = Split(regstr, "\")
                    myreadreg.FullPath = regstr
                    myreadreg.Hive = RegItemArr(0)
                    myreadreg.Subkey = RegItemArr(1)
                    For i = 2 To RegItemArr.Length - 2
                        myreadreg.Subkey = myreadreg.Subkey & "\" & RegItemArr(i)
                    Next
                    myreadreg.RegItem = RegItemArr(RegItemArr.Length - 1)
                    myreadreg.RegVal = ""
                    myreg.Add(myreadreg)
                Next
            End If
        Catch ex As Exception
        Finally
            If Not regkey Is Nothing Then regkey.Close()
        End Try
        Return myreg
    End Function
#End Region

#Region " Read file or folder entries "
    ''' <summary>
    ''' Lists each value's data unsplit, for values that hold file or folder paths rather than
    ''' registry paths, so only FullPath carries information.
    ''' </summary>
    Public Function GetFileDirs(ByVal Hive As Microsoft.Win32.RegistryHive, ByVal subkey As String) As RegValCollection
        Dim myreg As New RegValCollection, regsubitem, regstr As String
        Dim regkey As Microsoft.Win32.RegistryKey, myreadreg As RegVal
        Try
            Select Case Hive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    regkey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    regkey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.DynData
                    regkey = Microsoft.Win32.Registry.DynData.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    regkey = Microsoft.Win32.Registry.PerformanceData.OpenSubKey(subkey, False)
                Case Microsoft.Win32.RegistryHive.Users
                    regkey = Microsoft.Win32.Registry.Users.OpenSubKey(subkey, False)
            End Select
            If Not regkey Is Nothing Then
                For Each regsubitem In regkey.GetValueNames
                    myreadreg = New RegVal
                    ' The data goes into FullPath unchanged; no backslash splitting is done, so
                    ' data without separators is handled like any other.
                    regstr = ReadRegistry(Hive, subkey, regsubitem)
                    myreadreg.FullPath = regstr
                    ' The Hive setter ignores "", so this entry keeps the default CurrentUser even
                    ' though the field looks cleared.
                    myreadreg.Hive = ""
                    myreadreg.Subkey = ""
                    myreadreg.RegItem = ""
                    myreadreg.RegVal = ""
                    myreg.Add(myreadreg)
                Next
            End If
            ' Close sits inside the Try with no Finally here, so an exception while reading skips
            ' it; when no key was opened, Close raises and the empty Catch goes on to the Return.
            regkey.Close()
        Catch ex As Exception
        End Try
        ' Whatever entries were added before any exception are returned, so a partial list and a
        ' complete one look the same to the caller.
        Return myreg
    End Function
#End Region

End Class
