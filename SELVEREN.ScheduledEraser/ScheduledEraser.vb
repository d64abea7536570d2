''' <summary>
''' The program that a scheduled task runs: with no window, one erase pass over the settings stored
''' in the registry and the plug-ins in the Plug-Ins folder, as frmMain's EraseAll runs it.
''' </summary>
Module ScheduledEraser

    Sub Main()
        Dim man As New SELVEREN.Manager.Manager
        Dim plugins As Collection = man.GetPlugIns

        man.EraseRecDocs()
        man.EraseTempFiles()
        man.EraseIEHistory()
        man.EraseIECookies()
        man.EraseIEFiles()
        man.EraseAutoCompleteHistory()
        man.EraseMPRecentFiles()
        man.EraseMPURLs()

        If plugins.Count > 0 Then man.DeletePlugIns(plugins)
    End Sub

End Module
