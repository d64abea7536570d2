Imports Microsoft.Win32
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Parallel runs are disabled for the assembly, because every test class shares the user's registry
''' and the current folder.
''' </summary>
Public Class RegistryTests
    Private Const TestKey As String = "Software\SELVERENTests\Registry"
    Private ReadOnly reg As New SELVEREN.Registry.Registry

    Public Sub New()
        ' Each test starts from an empty Registry key.
        reg.DeleteRegistrySubKey(RegistryHive.CurrentUser, "Software\SELVERENTests", "Registry")
    End Sub

    <Fact>
    Public Sub WrittenValueIsReadBackAndMissingOneReadsNothing()
        ' WriteRegistry creates the missing key, and the integer 1 reads back as the string "1".
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey & "\New", "Flag", 1)

        Assert.Equal("1", reg.ReadRegistry(RegistryHive.CurrentUser, TestKey & "\New", "Flag"))
        ' A missing value in an existing key reads as Nothing, while a missing key reads as "".
        Assert.Null(reg.ReadRegistry(RegistryHive.CurrentUser, TestKey & "\New", "Missing"))
        Assert.Equal("", reg.ReadRegistry(RegistryHive.CurrentUser, TestKey & "\Missing", "Flag"))
    End Sub

    <Fact>
    Public Sub DeletesRemoveWhatTheyNameAndLeaveTheRest()
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey, "Gone", "x")
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey, "Kept", "y")
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey & "\Tree\Child", "Item", "z")
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey & "\Other", "Item", "w")

        ' DeleteRegistryItem removes one value. DeleteRegistrySubKey removes the named child with
        ' its descendants and leaves its siblings.
        reg.DeleteRegistryItem(RegistryHive.CurrentUser, TestKey, "Gone")
        reg.DeleteRegistrySubKey(RegistryHive.CurrentUser, TestKey, "Tree")

        Assert.Null(reg.ReadRegistry(RegistryHive.CurrentUser, TestKey, "Gone"))
        Assert.Equal("y", reg.ReadRegistry(RegistryHive.CurrentUser, TestKey, "Kept"))
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TestKey & "\Tree"))
        Assert.Equal("w", reg.ReadRegistry(RegistryHive.CurrentUser, TestKey & "\Other", "Item"))
    End Sub

    <Fact>
    Public Sub GetRegDirsAndGetRegValsSplitThePathInTheData()
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey & "\Dirs", "Entry", "HKEY_LOCAL_MACHINE\Software\App\Path")

        ' Both methods split the data "HKEY_LOCAL_MACHINE\Software\App\Path" the same way. Hive is
        ' the hive's numeric value as text, Subkey is "Software\App", and RegItem is "Path".
        For Each found As SELVEREN.Registry.Registry.RegValCollection In New Object() {
                reg.GetRegDirs(RegistryHive.CurrentUser, TestKey & "\Dirs"),
                reg.GetRegVals(RegistryHive.CurrentUser, TestKey & "\Dirs")}
            Assert.Equal(1, found.Count)
            Assert.Equal("HKEY_LOCAL_MACHINE\Software\App\Path", found(0).FullPath)
            Assert.Equal(CStr(RegistryHive.LocalMachine), found(0).Hive)
            Assert.Equal("Software\App", found(0).Subkey)
            Assert.Equal("Path", found(0).RegItem)
        Next
    End Sub

    <Fact>
    Public Sub GetRegDirsStopsAtDataWithoutBackslashKeepingWhatCameBefore()
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey & "\Short", "First", "HKEY_USERS\Kept\Item")
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey & "\Short", "Second", "NoBackslash")
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey & "\Short", "Third", "HKEY_USERS\Also\Item")
        ' The registry lists values in an order of its own: the entries before the short one stay.
        Dim order As String() = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TestKey & "\Short").GetValueNames
        Dim before As Integer = Array.IndexOf(order, "Second")
        ' The short value must not come first, so that at least one earlier entry is there to be
        ' kept.
        Assert.True(before > 0)

        Dim found = reg.GetRegDirs(RegistryHive.CurrentUser, TestKey & "\Short")

        Assert.Equal(before, found.Count)
        For i As Integer = 0 To before - 1
            Assert.Equal(reg.ReadRegistry(RegistryHive.CurrentUser, TestKey & "\Short", order(i)), found(i).FullPath)
        Next
    End Sub

    <Fact>
    Public Sub GetFileDirsKeepsTheRawData()
        reg.WriteRegistry(RegistryHive.CurrentUser, TestKey & "\Files", "Folder", "NoBackslash")

        ' GetFileDirs does not split the data. FullPath is the raw text and Subkey is "".
        Dim found = reg.GetFileDirs(RegistryHive.CurrentUser, TestKey & "\Files")

        Assert.Equal(1, found.Count)
        Assert.Equal("NoBackslash", found(0).FullPath)
        Assert.Equal("", found(0).Subkey)
    End Sub
End Class
