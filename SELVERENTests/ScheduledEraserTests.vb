Imports System.IO
Imports Microsoft.Win32
Imports Xunit

Public Class ScheduledEraserTests
    Inherits WorkFolderTest

    <Fact>
    Public Sub RunningItClearsTheFlaggedTargetAndThePlugInsTarget()
        Dim temp As String = "C:\Documents and Settings\" & user & "\Local Settings\Temp"
        Directory.CreateDirectory(temp)
        File.WriteAllText(Path.Combine(temp, "a.tmp"), "")
        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "TempFiles", 1)
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Editor", "Recent", "file.txt")
        WritePlugIn("Action=HKEY_CURRENT_USER\Software\Editor\Recent|1")

        ' The program's Main runs in this process and current folder, so it sees the values and
        ' the Plug-Ins folder written above. TempFiles 1 empties Temp, and the plug-in action
        ' removes Recent.
        AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ScheduledEraser.exe"))

        Assert.Empty(Directory.GetFileSystemEntries(temp))
        Assert.Null(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Editor", "Recent"))
    End Sub
End Class
