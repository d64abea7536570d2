Imports System.IO

''' <summary>
''' The Manager and the window work on folders and a Plug-Ins folder relative to the current
''' folder here, so every test runs in a fresh temporary folder of its own.
''' </summary>
Public MustInherit Class WorkFolderTest
    Implements IDisposable

    Protected Const Settings As String = "Software\ValroVex\PrivacyHistoryEraser"
    Protected ReadOnly reg As New SELVEREN.Registry.Registry
    Protected ReadOnly user As String = Environment.UserName
    Protected ReadOnly workFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly startFolder As String = Environment.CurrentDirectory

    Protected Sub New()
        Directory.CreateDirectory(workFolder)
        Environment.CurrentDirectory = workFolder
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = startFolder
        Directory.Delete(workFolder, True)
    End Sub

    Protected Sub WritePlugIn(ByVal ParamArray lines As String())
        Directory.CreateDirectory("Plug-Ins")
        File.WriteAllLines(Path.Combine("Plug-Ins", "app.txt"), lines)
    End Sub
End Class
