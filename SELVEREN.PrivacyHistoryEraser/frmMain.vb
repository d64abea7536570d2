' Main window of a history-erasing tool: it mirrors stored options from the registry into
' checkboxes, writes every checkbox change straight back, and runs the erase routines of a Manager
' object when asked. On Load it creates the Manager and Registry helpers, then Initialize sets
' each checkbox, fills the plug-in list and shows or hides the window depending on the command
' line. Setting Checked in code raises the CheckedChanged handlers, so the helpers must exist
' before Initialize runs. The InitialLoad flag is shared by the window-state code, the hint code
' and the tab handler: it is held at 0 while code changes the window, so the events this raises
' skip user-only behaviour. The window can live in the tray through NotifyIcon1, whose
' double-click, context menu and the SizeChanged handler all route through AlterMyWindowState.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports SELVEREN.Registry
Imports SELVEREN.Manager
Imports SELVEREN.Objects
Imports Microsoft.VisualBasic

Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in Load. Its non-Nothing state is also the guard that stops Load from building the
    ''' window twice.
    ''' </summary>
    Dim man As Manager.Manager
    Dim reg As Registry.Registry
    ''' <summary>
    ''' Replaced in LoadPlugIns by the manager's collection. The same collection fills lvPlugIns and
    ''' is handed to DeletePlugIns on every erase pass.
    ''' </summary>
    Dim _plugincol As New Collection
    ''' <summary>
    ''' Works as a 0/1 flag, where 1 lets user-driven behaviour run (hints and the SizeChanged
    ''' logic). It starts at 0, so checkbox assignments during Initialize raise no hints, and it is
    ''' first set to 1 by AlterMyWindowState at the end of Initialize.
    ''' </summary>
    Dim InitialLoad As Int32 = 0

#Region "Load"
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load again each time a ShowInTaskbar change recreates the window's handle;
        ' the window is built once.
        If Not man Is Nothing Then Exit Sub
        ' Both helpers are created before Initialize because the checkbox handlers it triggers
        ' call man and reg.
        man = New Manager.Manager
        reg = New Registry.Registry
        Initialize()
    End Sub

    Private Sub Initialize()
        InitializeTabs()
        ' When an assignment changes a box, its handler writes the value back, and for this box
        ' that also rebuilds the bat file. The value lives in the LocalMachine Run key, with the
        ' user name in its value name. ToBool counts it as on only when it equals the exact quoted
        ' bat path that chkCleanIndexDat_CheckedChanged writes.
        chkCleanIndexDat.Checked = ToBool(reg.ReadRegistry(RegistryHive.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Run", "Clean" & Environment.UserName & "Index.dat"))
        chkRecDocs.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MyRecentDocs"))
        chkTempFiles.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "TempFiles"))
        ' Not inverted: a stored 1 checks the box, matching what the handler writes for a checked
        ' box.
        chkSaveRecDocsHistory.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRecentDocsHistory"))
        chkIEHistory.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IEHistory"))
        chkIECookies.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IECookies"))
        chkIEFiles.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IEFiles"))
        chkAutoCompleteHistory.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "AutoCompleteHistory"))
        ' Negated because the handler writes "no" to AutoSuggest for a checked box and "yes" for
        ' an unchecked one.
        chkSaveAutoHistory.Checked = Not ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete", "AutoSuggest"))
        chkMPRecentFiles.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MPRecentFiles"))
        chkMPURLs.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MPURLs"))
        ' Negated for the same reason: the handler stores AddToMRU 0 when the box is checked.
        chkSaveMPHistory.Checked = Not ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Microsoft\MediaPlayer\Preferences", "AddToMRU"))
        ' When this turns the box on, its handler also makes the tray icon visible.
        chkSysTray.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "SysTray"))
        ' On only if the Run value matches, character for character, the command line chkStartUp
        ' writes, including the trailing " auto".
        chkStartUp.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Run", "PrivacyHistoryEraser"))
        chkShowHints.Checked = ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "ShowHints"))
        ' The tray tooltip follows the window title, and right-clicking the icon offers
        ' ContextMenu1 (erase, show, exit).
        NotifyIcon1.Text = Me.Text
        NotifyIcon1.ContextMenu = ContextMenu1

        LoadPlugIns()
        ' Command() returns the arguments passed on the command line. "auto" in any case is the
        ' argument the startup Run entry appends, so a launch at login starts in the tray instead
        ' of on screen.
        If LCase(Command()) = "auto" Then
            ' Hide forces the tray option on, so the hidden window stays reachable from the icon.
            AlterMyWindowState("Hide")
        Else
            AlterMyWindowState("Show")
        End If
    End Sub

    Private Sub InitializeTabs()
        ' Removing and re-adding these four pages puts them at the end of TabControl2 in this
        ' fixed order.
        TabControl2.TabPages.Remove(tabErase)
        TabControl2.TabPages.Remove(tabBootup)
        TabControl2.TabPages.Remove(tabPlugIns)
        TabControl2.TabPages.Remove(tabSettings)
        TabControl2.TabPages.Add(tabErase)
        TabControl2.TabPages.Add(tabBootup)
        TabControl2.TabPages.Add(tabPlugIns)
        TabControl2.TabPages.Add(tabSettings)
    End Sub

    Private Sub LoadPlugIns()
        ' Plug-ins come only from the manager. The collection created at field declaration is
        ' discarded here.
        _plugincol = man.GetPlugIns

        '' ADD PLUG-INS TO LIST
        For Each plugin As PlugIn In _plugincol
            Dim item As New ListViewItem
            ' The PlugIn object rides along in Tag so lvPlugIns_Click can recover it from the
            ' selected row.
            item.Tag = plugin
            item.Text = plugin.AppName
            item.ImageIndex = 0
            ' Sub-items are added as version, then publisher. The list's columns must be in that
            ' order for the values to line up.
            Dim subItem As New ListViewItem.ListViewSubItem
            subItem.Text = plugin.AppVersion
            item.SubItems.Add(subItem)
            subItem = New ListViewItem.ListViewSubItem
            subItem.Text = plugin.AppPublisher
            item.SubItems.Add(subItem)
            lvPlugIns.Items.Add(item)
            subItem = Nothing
            item = Nothing
        Next

    End Sub
#End Region

#Region "Erase"
    ''' <summary>
    ''' The erase runs on the UI thread and the form does not respond until it returns. The wait
    ''' cursor covers that time and is restored afterwards.
    ''' </summary>
    Private Sub btnErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErase.Click
        Me.Cursor = Cursors.WaitCursor
        EraseSelected()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Form"
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Disposing the tray icon on close takes it out of the notification area along with the
        ' form.
        NotifyIcon1.Dispose()
    End Sub

    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        AlterMyWindowState("SizeChanged")
    End Sub

    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        ' Suppressed while InitialLoad is 0, so tab changes during startup or programmatic window
        ' changes raise no hint. The page is recognised by its control Name.
        If InitialLoad = 1 Then
            If TabControl2.SelectedTab.Name = "tabPlugIns" Then
                ShowAlert("All Plug-Ins loaded into Privacy History Eraser are cleaned when you run an erase or a scheduled task.")
            End If
        End If
    End Sub
#End Region

#Region "Plug Ins"
    Private Sub lvPlugIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPlugIns.Click
        Try
            ' Item(0) throws when nothing is selected, such as a click on empty space. DirectCast
            ' throws if Tag is not a PlugIn. The empty Catch turns both cases into leaving
            ' txtPlugIns unchanged.
            Dim plugin As PlugIn = DirectCast(lvPlugIns.SelectedItems.Item(0).Tag, PlugIn)
            If Not plugin Is Nothing Then
                txtPlugIns.Text = "Plug-In Publisher: " & plugin.PHEPublisher & vbCrLf
                txtPlugIns.Text &= "Plug-In Description: " & plugin.PHEDescription
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Clean Toggles"
    ' CLEAN MY RECENT DOCS
    Private Sub chkRecDocs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRecDocs.CheckedChanged
        ' Stored as 1 or 0 under the program's own key and read back through ToBool in Initialize.
        ' The other clean toggles below follow the same pattern with their own value names.
        If chkRecDocs.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MyRecentDocs", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MyRecentDocs", 0)
        End If
    End Sub

    ' CLEAN TEMP FILES
    Private Sub chkTempFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTempFiles.CheckedChanged
        If chkTempFiles.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "TempFiles", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "TempFiles", 0)
        End If
    End Sub

    ' SAVE MY RECENT DOCS HISTORY
    Private Sub chkSaveRecDocsHistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveRecDocsHistory.CheckedChanged
        If chkSaveRecDocsHistory.Checked Then
            ' Written to the Explorer policies key rather than the program's key, with 1 when
            ' checked, so Initialize reads it back directly.
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRecentDocsHistory", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRecentDocsHistory", 0)
        End If
    End Sub

    ' SAVE IE HISTORY
    Private Sub chkIEHistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIEHistory.CheckedChanged
        If chkIEHistory.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IEHistory", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IEHistory", 0)
        End If
    End Sub

    ' SAVE IE COOKIES
    Private Sub chkIECookies_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIECookies.CheckedChanged
        If chkIECookies.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IECookies", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IECookies", 0)
        End If
    End Sub

    ' SAVE IE FILES
    Private Sub chkIEFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIEFiles.CheckedChanged
        If chkIEFiles.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IEFiles", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "IEFiles", 0)
        End If
    End Sub

    ' SAVE AUTOCOMPLETE HISTORY
    Private Sub chkAutoCompleteHistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoCompleteHistory.CheckedChanged
        If chkAutoCompleteHistory.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "AutoCompleteHistory", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "AutoCompleteHistory", 0)
        End If
    End Sub

    ' SAVE AUTOCOMPLETE HISTORY AT STARTUP
    Private Sub chkSaveAutoHistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveAutoHistory.CheckedChanged
        If Not chkSaveAutoHistory.Checked Then
            ' Sets both Append Completion and AutoSuggest as "yes"/"no" strings, but Initialize
            ' reads only AutoSuggest back to set the box.
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete", "Append Completion", "yes")
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete", "AutoSuggest", "yes")
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete", "Append Completion", "no")
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete", "AutoSuggest", "no")
        End If
    End Sub

    ' CLEAN INDEX.DAT FILES AT STARTUP
    Private Sub chkCleanIndexDat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCleanIndexDat.CheckedChanged
        If chkCleanIndexDat.Checked Then
            ' ADD BAT FILES TO REGISTRY
            If InitialLoad = 1 Then
                ShowAlert("Index.dat files keep a permanent web browsing history and are cleaned upon system bootup.")
            End If
            ' The bat file is created before the Run entry that points at it.
            man.CreateIndexDatCleanBat()
            ' This path string must match the one in ToBool exactly, or the box reads back
            ' unchecked on the next start. The path is fixed text and is not taken from where the
            ' program runs.
            reg.WriteRegistry(RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Run", "Clean" & Environment.UserName & "Index.dat", """C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & Environment.UserName & ".bat" & """")
        Else
            ' Unchecking leaves removal of the Run entry to the manager instead of calling reg
            ' directly.
            man.RemoveIndexDatRegEntry()
        End If
    End Sub

    ' CLEAN MP RECENT FILES
    Private Sub chkMPRecentFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMPRecentFiles.CheckedChanged
        If chkMPRecentFiles.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MPRecentFiles", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MPRecentFiles", 0)
        End If
    End Sub

    ' CLEAN MP URLS
    Private Sub chkMPURLs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMPURLs.CheckedChanged
        If chkMPURLs.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MPURLs", 1)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "MPURLs", 0)
        End If
    End Sub

    ' SAVE MP HISTORY
    Private Sub chkSaveMPHistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveMPHistory.CheckedChanged
        If chkSaveMPHistory.Checked Then
            ' Inverted: a checked box stores AddToMRU 0, and Initialize negates the value when
            ' reading it.
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\MediaPlayer\Preferences", "AddToMRU", 0)
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\MediaPlayer\Preferences", "AddToMRU", 1)
        End If
    End Sub
#End Region

#Region "Menus"
    ' ERASE
    Private Sub mnuErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuErase.Click
        Me.Cursor = Cursors.WaitCursor
        EraseSelected()
        Me.Cursor = Cursors.Default
    End Sub

    ' EXIT
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Close raises Closing, which disposes the tray icon.
        Me.Close()
    End Sub

    ' DONATE
    Private Sub mnuDonate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDonate.Click
        sbAction.Text = "Opening Sponser/Donations"
        ' The status text is set first, then Process.Start opens the page with the system's
        ' default handler.
        System.Diagnostics.Process.Start("http://www.vendor.example/donate.aspx")
    End Sub

    ' UPGRADE
    Private Sub mnuUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpgrade.Click
        sbAction.Text = "Opening Upgrade Product"
        System.Diagnostics.Process.Start("http://www.vendor.example/upgrade.aspx")
    End Sub

    ' DOWNLOAD PLUG-INS
    Private Sub mnuDownloadPlugIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDownloadPlugIns.Click
        sbAction.Text = "Opening Download Plug-Ins"
        System.Diagnostics.Process.Start("http://www.vendor.example/plug-ins.aspx")
    End Sub

    ' HELP
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' OPEN HELP FILE
        Try
            sbAction.Text = "Opening Help"
            ' The relative file name is resolved against the working directory. Any failure to
            ' open it is swallowed, leaving the status text at "Opening Help".
            Process.Start("PHEHelp.chm")
        Catch ex As Exception
        End Try
    End Sub

    ' ABOUT
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        sbAction.Text = "Opening About"
        Dim objAbout As New About.frmAbout
        ' ShowDialog is modal, so the main window is blocked until the About box closes.
        objAbout.ShowDialog()
    End Sub

    ' SCHEDULED TASK WIZARD
    Private Sub mnuScheduledTaskWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScheduledTaskWizard.Click
        ' The hint is non-modal and appears before the wizard opens, the same sequence
        ' btnSchedule_Click uses.
        ShowAlert("Schedule the browsed executable ScheduledEraser.exe in your Privacy History Eraser directory when creating a scheduled task.")
        sbAction.Text = "Opening Scheduled Task Wizard"
        Dim objWizard As New ScheduledTask.ScheduledTaskWizard
        objWizard.OpenWizard()
    End Sub

    ' VIEW SCHEDULED TASK
    Private Sub mnuViewScheduledTasks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewScheduledTasks.Click
        sbAction.Text = "Opening Scheduled Tasks"
        Dim objWizard As New ScheduledTask.ScheduledTaskWizard
        objWizard.OpenTasks()
    End Sub

#End Region

#Region "ContextMenu"
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        sbAction.Text = "Opening Privacy History Eraser"
        ' "Notify" toggles between shown and hidden-in-tray based on the current WindowState.
        AlterMyWindowState("Notify")
    End Sub

    ' ERASE
    Private Sub cntErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntErase.Click
        ' Unlike btnErase and mnuErase, this entry does not switch to the wait cursor during the
        ' erase.
        EraseSelected()
    End Sub

    ' SHOW
    Private Sub cntShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntShow.Click
        sbAction.Text = "Opening Privacy History Eraser"
        AlterMyWindowState("Show")
    End Sub

    ' EXIT
    Private Sub cntExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntExit.Click
        Me.Close()
    End Sub
#End Region

#Region "Settings"
    ' DISPLAY IN SYS TRAY
    Private Sub chkSysTray_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSysTray.CheckedChanged
        If chkSysTray.Checked = True Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "SysTray", 1)
            ' The stored setting and the icon's visibility change together, so the SizeChanged
            ' logic sees the new value at once.
            NotifyIcon1.Visible = True
        Else
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "SysTray", 0)
            NotifyIcon1.Visible = False
        End If
    End Sub

    ' RUN ON START UP
    Private Sub chkStartUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStartUp.CheckedChanged
        If chkStartUp.Checked Then
            ' The " auto" argument makes a login launch start hidden, as Initialize checks it. The
            ' path is fixed.
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Run", "PrivacyHistoryEraser", """C:\Program Files\ValroVex\PrivacyHistoryEraser\Privacy History Eraser.exe"" auto")
        Else
            ' The Run value is deleted rather than set to 0.
            reg.DeleteRegistryItem(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Run", "PrivacyHistoryEraser")
        End If
    End Sub

    ' SHOW HELPFUL HINTS
    Private Sub chkShowHints_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowHints.CheckedChanged
        If chkShowHints.Checked Then
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "ShowHints", 1)
        Else
            ' ShowAlert reads ShowHints from the registry, which still holds 1 at this point, so
            ' this last hint appears. Writing 0 afterwards silences all later hints.
            ShowAlert("Disabling Helpful Hints will stop this message box from being displayed from this point forward.")
            reg.WriteRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "ShowHints", 0)
        End If
    End Sub

    ' NEW SCHEDULED TASK
    Private Sub btnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedule.Click
        ' ADD SCHEDULED TASK INFO
        ShowAlert("Schedule the browsed executable ScheduledEraser.exe in your Privacy History Eraser directory when creating a scheduled task.")
        sbAction.Text = "Opening Scheduled Task Wizard"
        Dim objWizard As New ScheduledTask.ScheduledTaskWizard
        objWizard.OpenWizard()
    End Sub

    ' VIEW SCHEDULED DIALOG
    Private Sub btnViewTasks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewTasks.Click
        sbAction.Text = "Opening Scheduled Tasks"
        Dim objWizard As New ScheduledTask.ScheduledTaskWizard
        objWizard.OpenTasks()
    End Sub

#End Region

#Region "Subs and Functions"
    Private Sub EraseSelected()
        ' LOAD ERASE ICONS
        sbAction.Text = "Erasing In Progress..."
        ' The current icon is kept so it can be released after the swap. If loading the new icon
        ' throws, the Dispose is skipped and the old icon stays in place.
        Dim oldIcon As System.Drawing.Icon = NotifyIcon1.Icon
        Try
            ' Relative path, resolved against the working directory. A missing or bad icon file is
            ' ignored so the erase still runs; the icon it replaces is released.
            NotifyIcon1.Icon = New System.Drawing.Icon("x2.ico")
            oldIcon.Dispose()
        Catch ex As Exception
        End Try
        ' The full set of erase routines runs twice in sequence.
        EraseAll()
        EraseAll()
        ' The icon is restored the same way: the erase-time icon is disposed only after the normal
        ' icon loads.
        oldIcon = NotifyIcon1.Icon
        Try
            NotifyIcon1.Icon = New System.Drawing.Icon("x.ico")
            oldIcon.Dispose()
        Catch ex As Exception
        End Try
        sbAction.Text = "Erasing Completed"
    End Sub

    Private Sub EraseAll()
        ' No checkbox is consulted here; every routine is called on each pass, in this order.
        man.EraseRecDocs()
        man.EraseTempFiles()
        man.EraseIEHistory()
        man.EraseIECookies()
        man.EraseIEFiles()
        man.EraseAutoCompleteHistory()
        man.EraseMPRecentFiles()
        man.EraseMPURLs()

        ' ERASE PLUG-INS
        If _plugincol.Count > 0 Then man.DeletePlugIns(_plugincol)
    End Sub

    ''' <summary>
    ''' Maps registry readings to checkbox states: "1" gives True and "0" gives False. The two
    ''' command-line cases must match the handlers' strings character for character, including
    ''' quotes and Environment.UserName, so editing one side requires editing the other.
    ''' </summary>
    Private Function ToBool(ByVal value As String) As Boolean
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
            Case """C:\Program Files\ValroVex\PrivacyHistoryEraser\Clean" & Environment.UserName & ".bat" & """"
                Return True
            Case """C:\Program Files\ValroVex\PrivacyHistoryEraser\Privacy History Eraser.exe"" auto"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' func picks one of four transitions, and any other string does nothing. Exceptions from the
    ''' window operations are swallowed.
    ''' </summary>
    Private Sub AlterMyWindowState(ByVal func As String)
        Try
            Select Case func
                Case "Hide"
                    ' Held at 0 so the SizeChanged events raised by the following assignments skip
                    ' the "SizeChanged" branch, then restored to 1.
                    InitialLoad = 0
                    ' Setting this runs chkSysTray_CheckedChanged, which stores SysTray=1 in the
                    ' registry.
                    chkSysTray.Checked = True
                    NotifyIcon1.Visible = True
                    ShowInTaskbar = False
                    Visible = False
                    Me.WindowState = FormWindowState.Minimized
                    InitialLoad = 1
                Case "SizeChanged"
                    ' For example, with the tray option on, minimizing raises SizeChanged, the
                    ' first branch hides the window and removes its taskbar button, and the window
                    ' is reachable only from the tray icon.
                    If InitialLoad = 1 Then
                        ' Cleared while the branch runs, because changing ShowInTaskbar or Visible
                        ' can raise SizeChanged again, and that event must not re-enter this code.
                        InitialLoad = 0
                        ' Only tray-on plus minimized hides the window; the other three
                        ' combinations restore the taskbar button and visibility. A maximized
                        ' window matches no branch and is left as is.
                        If chkSysTray.Checked And Me.WindowState = FormWindowState.Minimized Then
                            ShowInTaskbar = False
                            Visible = False
                        ElseIf chkSysTray.Checked And Me.WindowState = FormWindowState.Normal Then
                            ShowInTaskbar = True
                            Visible = True
                        ElseIf Not chkSysTray.Checked And Me.WindowState = FormWindowState.Minimized Then
                            ShowInTaskbar = True
                            Visible = True
                        ElseIf Not chkSysTray.Checked And Me.WindowState = FormWindowState.Normal Then
                            ShowInTaskbar = True
                            Visible = True
                        End If
                        InitialLoad = 1
                    End If
                Case "Show"
                    InitialLoad = 0
                    ' Shows the window, restores it to Normal and gives it focus; this is used for
                    ' a normal start and for the context menu's Show.
                    ShowInTaskbar = True
                    Visible = True
                    Me.WindowState = FormWindowState.Normal
                    InitialLoad = 1
                    Focus()
                Case "Notify"
                    ' A double-click hides a normal window to the tray and restores a minimized
                    ' one. A maximized window matches neither branch.
                    If Me.WindowState = FormWindowState.Normal Then
                        InitialLoad = 0
                        ShowInTaskbar = False
                        Visible = False
                        Me.WindowState = FormWindowState.Minimized
                        InitialLoad = 1
                    ElseIf Me.WindowState = FormWindowState.Minimized Then
                        InitialLoad = 0
                        ShowInTaskbar = True
                        Visible = True
                        Me.WindowState = FormWindowState.Normal
                        InitialLoad = 1
                        Focus()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowAlert(ByVal message As String)
        ' The setting is read from the registry on each call, not from chkShowHints.
        If ToBool(reg.ReadRegistry(RegistryHive.CurrentUser, "Software\ValroVex\PrivacyHistoryEraser", "ShowHints")) Then
            Dim objAlert As New Alerts.frmAlert
            objAlert.Message = message
            ' The alert is non-modal, so the caller continues. Focus then returns to the main form
            ' whether or not an alert appeared.
            objAlert.Show()
        End If
        Focus()
    End Sub
#End Region

End Class
