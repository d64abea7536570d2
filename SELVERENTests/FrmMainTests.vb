Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports SELVEREN.PrivacyHistoryEraser
Imports Xunit

''' <summary>
''' Drives the real frmMain through its own controls and menus, on the display that xvfb-run
''' gives, with the Plug-Ins folder and erase targets in the test's own folder.
''' </summary>
Public Class FrmMainTests
    Inherits WorkFolderTest

    ''' <summary>
    ''' This Run key is used under LocalMachine for the index.dat cleaner entry and under
    ''' CurrentUser for the start-up entry.
    ''' </summary>
    Private Const Run As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    ''' <summary>
    ''' Set by Start. Dispose closes it unless the test has already disposed it.
    ''' </summary>
    Private form As frmMain

    ''' <summary>
    ''' Each test writes its registry values and plug-in first, because the window shows what is
    ''' stored as soon as it is created and shown. DoEvents lets the pending messages run before the
    ''' asserts read the controls.
    ''' </summary>
    Private Sub Start()
        form = New frmMain
        form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The window opens hints with Show, so they are found through Application.OpenForms without
    ''' needing a reference to them.
    ''' </summary>
    Private Shared Function OpenAlerts() As Alerts.frmAlert()
        Return Application.OpenForms.OfType(Of Alerts.frmAlert).ToArray
    End Function

    ''' <summary>
    ''' Alerts and the window are closed first. Then the base class restores the current folder and
    ''' deletes the work folder.
    ''' </summary>
    Public Overrides Sub Dispose()
        For Each alert As Form In OpenAlerts()
            alert.Close()
        Next
        If Not form Is Nothing AndAlso Not form.IsDisposed Then form.Close()
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub StartShowsTheStoredValuesTheTabsAndThePlugIns()
        ' The window's own flags store 1 and 0. AutoSuggest "yes" leaves chkSaveAutoHistory
        ' unchecked, and AddToMRU 0 leaves chkSaveMPHistory checked, as
        ' TrackingBoxesWriteTheirPolicies also shows.
        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "MyRecentDocs", 1)
        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "TempFiles", 0)
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete", "AutoSuggest", "yes")
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\MediaPlayer\Preferences", "AddToMRU", 0)
        ' AppName, AppVersion and AppPublisher become the single row's three columns, in that
        ' order.
        WritePlugIn("AppName=Editor", "AppVersion=2.0", "AppPublisher=Maker")

        Start()

        Assert.Equal({"Erase History", "Bootup/Tracking", "Plug-Ins", "Settings"}, From page As TabPage In form.TabControl2.TabPages Select page.Text)
        Assert.True(form.chkRecDocs.Checked)
        Assert.False(form.chkTempFiles.Checked)
        Assert.False(form.chkSaveAutoHistory.Checked)
        Assert.True(form.chkSaveMPHistory.Checked)
        Dim row As ListViewItem = form.lvPlugIns.Items.Cast(Of ListViewItem).Single
        Assert.Equal({"Editor", "2.0", "Maker"}, From cell As ListViewItem.ListViewSubItem In row.SubItems Select cell.Text)
    End Sub

    <Fact>
    Public Sub AutoStartGoesToTheTrayAndStoresSysTray()
        ' The program runs in a process of its own with a registry of its own; this process keeps
        ' its own copy of a key once read, so the stored value is read from Mono's registry file.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Privacy History Eraser.exe") & """ auto")
        start.UseShellExecute = False
        start.WorkingDirectory = workFolder
        start.EnvironmentVariables("HOME") = workFolder
        start.EnvironmentVariables("MONO_REGISTRY_PATH") = Path.Combine(workFolder, "machine")
        Dim stored As String = Path.Combine(workFolder, ".mono/registry/CurrentUser/software/valrovex/privacyhistoryeraser/values.xml")
        Dim sysTray As String = Nothing

        Using running As Process = Process.Start(start)
            ' Polls up to 150 times at 200 ms, about 30 seconds. Any failure to load the file or
            ' find a SysTray value just waits and tries again, and sysTray stays Nothing if the
            ' value never appears.
            For attempt As Integer = 1 To 150
                Try
                    sysTray = XDocument.Load(stored).Root.Elements("value").Single(Function(v) v.@name = "SysTray").Value
                    Exit For
                Catch ex As Exception
                    Threading.Thread.Sleep(200)
                End Try
            Next
            running.Kill()
        End Using

        Assert.Equal("1", sysTray)
    End Sub

    <Fact>
    Public Sub EraseBoxesStoreOneAndZero()
        Start()
        Dim boxes As New Dictionary(Of CheckBox, String) From {
            {form.chkRecDocs, "MyRecentDocs"}, {form.chkTempFiles, "TempFiles"}, {form.chkIEHistory, "IEHistory"},
            {form.chkIECookies, "IECookies"}, {form.chkIEFiles, "IEFiles"}, {form.chkAutoCompleteHistory, "AutoCompleteHistory"},
            {form.chkMPRecentFiles, "MPRecentFiles"}, {form.chkMPURLs, "MPURLs"}}

        ' Flipping the box first means the following set to True always changes it, so
        ' CheckedChanged runs and stores 1 even if the box started checked.
        For Each box In boxes
            box.Key.Checked = Not box.Key.Checked
            box.Key.Checked = True
            Assert.Equal("1", reg.ReadRegistry(RegistryHive.CurrentUser, Settings, box.Value))
            box.Key.Checked = False
            Assert.Equal("0", reg.ReadRegistry(RegistryHive.CurrentUser, Settings, box.Value))
        Next
    End Sub

    <Fact>
    Public Sub EraseClearsTheFlaggedTargetsThenRunsThePlugIns()
        Dim temp As String = "C:\Documents and Settings\" & user & "\Local Settings\Temp"
        Dim cookies As String = "C:\Documents and Settings\" & user & "\Cookies"
        Directory.CreateDirectory(temp)
        Directory.CreateDirectory(cookies)
        File.WriteAllText(Path.Combine(temp, "a.tmp"), "")
        File.WriteAllText(Path.Combine(cookies, "c.txt"), "")
        ' TempFiles is flagged on and IECookies off, so one folder is emptied and the other is
        ' kept. The plug-in action names the Recent value written below.
        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "TempFiles", 1)
        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "IECookies", 0)
        reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Editor", "Recent", "file.txt")
        WritePlugIn("Action=HKEY_CURRENT_USER\Software\Editor\Recent|1")
        Start()

        ' The asserts run straight after PerformClick, so the whole erase pass, plug-ins included,
        ' happens within the click.
        form.btnErase.PerformClick()

        Assert.Empty(Directory.GetFileSystemEntries(temp))
        Assert.True(File.Exists(Path.Combine(cookies, "c.txt")))
        Assert.Null(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Editor", "Recent"))
        Assert.Equal("Erasing Completed", form.sbAction.Text)
    End Sub

    <Fact>
    Public Sub PlugInRowClickShowsItsPublisherAndDescription()
        WritePlugIn("AppName=Editor", "PHEPublisher=Writer", "PHEDescription=Cleans the editor")
        Start()

        form.TabControl2.SelectedTab = form.tabPlugIns
        form.lvPlugIns.Items(0).Selected = True
        ' ListView has no PerformClick, so the protected Control.OnClick is invoked through
        ' reflection. The row is already selected, and its PHEPublisher and PHEDescription lines
        ' make up the detail text.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.lvPlugIns, {EventArgs.Empty})

        Assert.Equal("Plug-In Publisher: Writer" & vbCrLf & "Plug-In Description: Cleans the editor", form.txtPlugIns.Text)
    End Sub

    <Fact>
    Public Sub TrackingBoxesWriteTheirPolicies()
        Start()
        Dim autoComplete As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete"
        ' Each tuple holds: the box, its key, the value name, the data stored when checked, and
        ' the data stored when unchecked. chkSaveAutoHistory appears twice because it writes both
        ' AutoSuggest and Append Completion.
        Dim boxes As New List(Of Tuple(Of CheckBox, String, String, String, String)) From {
            Tuple.Create(form.chkSaveRecDocsHistory, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRecentDocsHistory", "1", "0"),
            Tuple.Create(form.chkSaveAutoHistory, autoComplete, "AutoSuggest", "no", "yes"),
            Tuple.Create(form.chkSaveAutoHistory, autoComplete, "Append Completion", "no", "yes"),
            Tuple.Create(form.chkSaveMPHistory, "Software\Microsoft\MediaPlayer\Preferences", "AddToMRU", "0", "1")}

        For Each box In boxes
            ' The same flip as in EraseBoxesStoreOneAndZero makes every set to True a real change.
            box.Item1.Checked = Not box.Item1.Checked
            box.Item1.Checked = True
            Assert.Equal(box.Item4, reg.ReadRegistry(RegistryHive.CurrentUser, box.Item2, box.Item3))
            box.Item1.Checked = False
            Assert.Equal(box.Item5, reg.ReadRegistry(RegistryHive.CurrentUser, box.Item2, box.Item3))
        Next
    End Sub

    <Fact>
    Public Sub IndexDatBoxWritesThenRemovesTheBatchFileAndItsRunEntry()
        ' The batch file name and the LocalMachine Run entry name both include the user name. The
        ' entry's data is the batch path in quotes.
        Dim bat As String = "C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & user & ".bat"
        Start()

        form.chkCleanIndexDat.Checked = True
        Assert.True(File.Exists(bat))
        Assert.Equal("""" & bat & """", reg.ReadRegistry(RegistryHive.LocalMachine, Run, "Clean" & user & "Index.dat"))

        ' Unchecking deletes both the file and the Run entry.
        form.chkCleanIndexDat.Checked = False
        Assert.False(File.Exists(bat))
        Assert.Null(reg.ReadRegistry(RegistryHive.LocalMachine, Run, "Clean" & user & "Index.dat"))
    End Sub

    <Fact>
    Public Sub SettingsStoreTrayModeAndTheStartUpEntry()
        Start()

        ' The flip makes the set to True a real change, and the tray icon's visibility follows the
        ' box.
        form.chkSysTray.Checked = Not form.chkSysTray.Checked
        form.chkSysTray.Checked = True
        Assert.True(form.NotifyIcon1.Visible)
        Assert.Equal("1", reg.ReadRegistry(RegistryHive.CurrentUser, Settings, "SysTray"))
        form.chkSysTray.Checked = False
        Assert.False(form.NotifyIcon1.Visible)
        Assert.Equal("0", reg.ReadRegistry(RegistryHive.CurrentUser, Settings, "SysTray"))

        form.chkStartUp.Checked = True
        ' The entry is the quoted program path plus " auto", the same argument
        ' AutoStartGoesToTheTrayAndStoresSysTray passes.
        Assert.Equal("""C:\Program Files\ValroVex\PrivacyHistoryEraser\Privacy History Eraser.exe"" auto", reg.ReadRegistry(RegistryHive.CurrentUser, Run, "PrivacyHistoryEraser"))
        form.chkStartUp.Checked = False
        Assert.Null(reg.ReadRegistry(RegistryHive.CurrentUser, Run, "PrivacyHistoryEraser"))
    End Sub

    <Fact>
    Public Sub HintsOpenOnlyWhileShowHintsIsOn()
        ' Stored before Start, so the window starts with hints off and switching tabs opens none.
        reg.WriteRegistry(RegistryHive.CurrentUser, Settings, "ShowHints", 0)
        Start()

        form.TabControl2.SelectedTab = form.tabPlugIns
        Assert.Empty(OpenAlerts)

        ' Hints are turned on from the Settings tab. Changing to Plug-Ins then opens exactly one
        ' modeless alert.
        form.TabControl2.SelectedTab = form.tabSettings
        form.chkShowHints.Checked = True
        form.TabControl2.SelectedTab = form.tabPlugIns
        Dim alert As Alerts.frmAlert = OpenAlerts.Single
        Assert.False(alert.Modal)
        Assert.StartsWith("All Plug-Ins loaded", alert.Message)
        ' Closed so that the Single below finds only the alert raised by turning hints off.
        alert.Close()

        form.chkShowHints.Checked = False
        ' Turning hints off still shows one last hint, then stores 0.
        Assert.StartsWith("Disabling Helpful Hints", OpenAlerts.Single.Message)
        Assert.Equal("0", reg.ReadRegistry(RegistryHive.CurrentUser, Settings, "ShowHints"))
    End Sub

    <Fact>
    Public Sub ViewScheduledTasksReachesTheTaskScheduler()
        Start()

        ' Only the status text set by the menu handler is checked, not any window the shell opens.
        form.mnuViewScheduledTasks.PerformClick()

        Assert.Equal("Opening Scheduled Tasks", form.sbAction.Text)
    End Sub

    <Fact>
    Public Sub AboutOpensAsAModalDialog()
        Start()
        Dim about As About.frmAbout = Nothing
        Dim wasModal As Boolean

        ' ShowDialog blocks inside its own message loop, where this WinForms Timer still ticks.
        ' The tick finds the About form, stops the timer so it runs once, records Modal and clicks
        ' OK. Without it, PerformClick below would never return.
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        about = Application.OpenForms.OfType(Of About.frmAbout).FirstOrDefault
                                        If about Is Nothing Then Return
                                        closer.Stop()
                                        wasModal = about.Modal
                                        about.btnOK.PerformClick()
                                    End Sub
            closer.Start()
            form.mnuAbout.PerformClick()
        End Using

        Assert.True(wasModal)
        Assert.StartsWith("Privacy History Eraser", about.lblProduct.Text)
    End Sub

    <Fact>
    Public Sub TrayIconDoubleClickHidesTheWindowAndTrayShowBringsItBack()
        Start()
        form.chkSysTray.Checked = True

        ' NotifyIcon has no public way to raise DoubleClick, so the protected OnDoubleClick is
        ' invoked. Tray mode is turned on first.
        GetType(NotifyIcon).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.NotifyIcon1, {EventArgs.Empty})
        Assert.False(form.Visible)
        Assert.False(form.ShowInTaskbar)

        ' The tray menu's Show item makes the window visible again in the Normal state.
        form.cntShow.PerformClick()
        Assert.True(form.Visible)
        Assert.Equal(FormWindowState.Normal, form.WindowState)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndRemovesTheTrayIcon()
        Start()
        Dim trayIconRemoved As Boolean
        ' The icon's Disposed event tells whether Exit removed the tray icon as well as disposing
        ' the window.
        AddHandler form.NotifyIcon1.Disposed, Sub() trayIconRemoved = True

        form.mnuExit.PerformClick()

        Assert.True(form.IsDisposed)
        Assert.True(trayIconRemoved)
    End Sub

    <Fact>
    Public Sub HelpSetsTheStatusText()
        Start()

        form.mnuHelp.PerformClick()

        ' Only the status text set by the Help handler is checked.
        Assert.Equal("Opening Help", form.sbAction.Text)
    End Sub
End Class
