<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnErase As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents chkSaveRecDocsHistory As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveAutoHistory As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveMPHistory As System.Windows.Forms.CheckBox
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents chkShowHints As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnViewTasks As System.Windows.Forms.Button
    Friend WithEvents mnuViewScheduledTasks As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScheduledTaskWizard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsMenu As System.Windows.Forms.MenuItem
    Friend WithEvents btnSchedule As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuDownloadPlugIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents chkMPRecentFiles As System.Windows.Forms.CheckBox
    Friend WithEvents txtPlugIns As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTempFiles As System.Windows.Forms.CheckBox
    Friend WithEvents cntErase As System.Windows.Forms.MenuItem
    Friend WithEvents cntShow As System.Windows.Forms.MenuItem
    Friend WithEvents cntExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuErase As System.Windows.Forms.MenuItem
    Friend WithEvents ApplicationPublisher As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ApplicationVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents Application As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvPlugIns As System.Windows.Forms.ListView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents tabPlugIns As System.Windows.Forms.TabPage
    Friend WithEvents mnuUpgrade As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDonate As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tabErase As System.Windows.Forms.TabPage
    Friend WithEvents tabBootup As System.Windows.Forms.TabPage
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents chkSysTray As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartUp As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRecDocs As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents chkAutoCompleteHistory As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIEFiles As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents chkCleanIndexDat As System.Windows.Forms.CheckBox
    Friend WithEvents chkIECookies As System.Windows.Forms.CheckBox
    Friend WithEvents chkIEHistory As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuFileMenu As System.Windows.Forms.MenuItem
    Friend WithEvents chkMPURLs As System.Windows.Forms.CheckBox
    Friend WithEvents mnuHelpMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents sbAction As System.Windows.Forms.StatusBar

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.btnErase = New System.Windows.Forms.Button
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.tabErase = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.chkAutoCompleteHistory = New System.Windows.Forms.CheckBox
        Me.chkIEFiles = New System.Windows.Forms.CheckBox
        Me.chkIECookies = New System.Windows.Forms.CheckBox
        Me.chkIEHistory = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.chkMPRecentFiles = New System.Windows.Forms.CheckBox
        Me.chkMPURLs = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkRecDocs = New System.Windows.Forms.CheckBox
        Me.chkTempFiles = New System.Windows.Forms.CheckBox
        Me.tabBootup = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkSaveRecDocsHistory = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.chkSaveMPHistory = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.chkSaveAutoHistory = New System.Windows.Forms.CheckBox
        Me.chkCleanIndexDat = New System.Windows.Forms.CheckBox
        Me.tabPlugIns = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtPlugIns = New System.Windows.Forms.TextBox
        Me.lvPlugIns = New System.Windows.Forms.ListView
        Me.Application = New System.Windows.Forms.ColumnHeader
        Me.ApplicationVersion = New System.Windows.Forms.ColumnHeader
        Me.ApplicationPublisher = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.tabSettings = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.chkShowHints = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnViewTasks = New System.Windows.Forms.Button
        Me.btnSchedule = New System.Windows.Forms.Button
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.chkSysTray = New System.Windows.Forms.CheckBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.chkStartUp = New System.Windows.Forms.CheckBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFileMenu = New System.Windows.Forms.MenuItem
        Me.mnuErase = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuToolsMenu = New System.Windows.Forms.MenuItem
        Me.mnuScheduledTaskWizard = New System.Windows.Forms.MenuItem
        Me.mnuViewScheduledTasks = New System.Windows.Forms.MenuItem
        Me.mnuHelpMenu = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuDownloadPlugIns = New System.Windows.Forms.MenuItem
        Me.mnuUpgrade = New System.Windows.Forms.MenuItem
        Me.mnuDonate = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.sbAction = New System.Windows.Forms.StatusBar
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.cntShow = New System.Windows.Forms.MenuItem
        Me.cntErase = New System.Windows.Forms.MenuItem
        Me.cntExit = New System.Windows.Forms.MenuItem
        Me.TabControl2.SuspendLayout()
        Me.tabErase.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabBootup.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tabPlugIns.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnErase
        '
        Me.btnErase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnErase.Location = New System.Drawing.Point(368, 304)
        Me.btnErase.Name = "btnErase"
        Me.btnErase.TabIndex = 9
        Me.btnErase.Text = "Erase"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tabErase)
        Me.TabControl2.Controls.Add(Me.tabBootup)
        Me.TabControl2.Controls.Add(Me.tabPlugIns)
        Me.TabControl2.Controls.Add(Me.tabSettings)
        Me.TabControl2.HotTrack = True
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(472, 360)
        Me.TabControl2.TabIndex = 12
        '
        'tabErase
        '
        Me.tabErase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabErase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabErase.Controls.Add(Me.GroupBox2)
        Me.tabErase.Controls.Add(Me.GroupBox3)
        Me.tabErase.Controls.Add(Me.GroupBox1)
        Me.tabErase.Controls.Add(Me.btnErase)
        Me.tabErase.Location = New System.Drawing.Point(4, 22)
        Me.tabErase.Name = "tabErase"
        Me.tabErase.Size = New System.Drawing.Size(464, 334)
        Me.tabErase.TabIndex = 0
        Me.tabErase.Text = "Erase History"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.chkAutoCompleteHistory)
        Me.GroupBox2.Controls.Add(Me.chkIEFiles)
        Me.GroupBox2.Controls.Add(Me.chkIECookies)
        Me.GroupBox2.Controls.Add(Me.chkIEHistory)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(16, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 120)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Erase Internet Explorer Items"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(376, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 24
        Me.PictureBox2.TabStop = False
        '
        'chkAutoCompleteHistory
        '
        Me.chkAutoCompleteHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAutoCompleteHistory.Location = New System.Drawing.Point(16, 88)
        Me.chkAutoCompleteHistory.Name = "chkAutoCompleteHistory"
        Me.chkAutoCompleteHistory.Size = New System.Drawing.Size(152, 24)
        Me.chkAutoCompleteHistory.TabIndex = 23
        Me.chkAutoCompleteHistory.Text = "Erase AutoComplete History"
        '
        'chkIEFiles
        '
        Me.chkIEFiles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIEFiles.Location = New System.Drawing.Point(16, 64)
        Me.chkIEFiles.Name = "chkIEFiles"
        Me.chkIEFiles.Size = New System.Drawing.Size(184, 24)
        Me.chkIEFiles.TabIndex = 22
        Me.chkIEFiles.Text = "Erase Internet Explorer Temp Files"
        '
        'chkIECookies
        '
        Me.chkIECookies.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIECookies.Location = New System.Drawing.Point(16, 40)
        Me.chkIECookies.Name = "chkIECookies"
        Me.chkIECookies.Size = New System.Drawing.Size(176, 24)
        Me.chkIECookies.TabIndex = 21
        Me.chkIECookies.Text = "Erase Internet Explorer Cookies"
        '
        'chkIEHistory
        '
        Me.chkIEHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIEHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIEHistory.Location = New System.Drawing.Point(16, 16)
        Me.chkIEHistory.Name = "chkIEHistory"
        Me.chkIEHistory.Size = New System.Drawing.Size(176, 24)
        Me.chkIEHistory.TabIndex = 20
        Me.chkIEHistory.Text = "Erase Internet Explorer History"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox3)
        Me.GroupBox3.Controls.Add(Me.chkMPRecentFiles)
        Me.GroupBox3.Controls.Add(Me.chkMPURLs)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(16, 224)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(432, 72)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Erase Media Player Items"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(376, 16)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.TabIndex = 23
        Me.PictureBox3.TabStop = False
        '
        'chkMPRecentFiles
        '
        Me.chkMPRecentFiles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMPRecentFiles.Location = New System.Drawing.Point(16, 16)
        Me.chkMPRecentFiles.Name = "chkMPRecentFiles"
        Me.chkMPRecentFiles.Size = New System.Drawing.Size(184, 24)
        Me.chkMPRecentFiles.TabIndex = 21
        Me.chkMPRecentFiles.Text = "Erase Media Player Recent Files"
        '
        'chkMPURLs
        '
        Me.chkMPURLs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMPURLs.Location = New System.Drawing.Point(16, 40)
        Me.chkMPURLs.Name = "chkMPURLs"
        Me.chkMPURLs.Size = New System.Drawing.Size(184, 24)
        Me.chkMPURLs.TabIndex = 22
        Me.chkMPURLs.Text = "Erase Media Player Recent URLs"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.chkRecDocs)
        Me.GroupBox1.Controls.Add(Me.chkTempFiles)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 72)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Erase Windows Items"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(376, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'chkRecDocs
        '
        Me.chkRecDocs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRecDocs.Location = New System.Drawing.Point(16, 16)
        Me.chkRecDocs.Name = "chkRecDocs"
        Me.chkRecDocs.Size = New System.Drawing.Size(184, 24)
        Me.chkRecDocs.TabIndex = 4
        Me.chkRecDocs.Text = "Erase My Recent Documents List"
        '
        'chkTempFiles
        '
        Me.chkTempFiles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTempFiles.Location = New System.Drawing.Point(16, 40)
        Me.chkTempFiles.Name = "chkTempFiles"
        Me.chkTempFiles.Size = New System.Drawing.Size(136, 24)
        Me.chkTempFiles.TabIndex = 16
        Me.chkTempFiles.Text = "Erase Temporary Files"
        '
        'tabBootup
        '
        Me.tabBootup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabBootup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabBootup.Controls.Add(Me.GroupBox7)
        Me.tabBootup.Controls.Add(Me.GroupBox6)
        Me.tabBootup.Controls.Add(Me.GroupBox5)
        Me.tabBootup.Location = New System.Drawing.Point(4, 22)
        Me.tabBootup.Name = "tabBootup"
        Me.tabBootup.Size = New System.Drawing.Size(464, 334)
        Me.tabBootup.TabIndex = 1
        Me.tabBootup.Text = "Bootup/Tracking"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkSaveRecDocsHistory)
        Me.GroupBox7.Controls.Add(Me.PictureBox4)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox7.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(432, 48)
        Me.GroupBox7.TabIndex = 20
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Remove Windows History"
        '
        'chkSaveRecDocsHistory
        '
        Me.chkSaveRecDocsHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSaveRecDocsHistory.Location = New System.Drawing.Point(16, 16)
        Me.chkSaveRecDocsHistory.Name = "chkSaveRecDocsHistory"
        Me.chkSaveRecDocsHistory.Size = New System.Drawing.Size(256, 24)
        Me.chkSaveRecDocsHistory.TabIndex = 16
        Me.chkSaveRecDocsHistory.Text = "Remove My Recent Documents History Tracking"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(376, 10)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.TabIndex = 18
        Me.PictureBox4.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.PictureBox6)
        Me.GroupBox6.Controls.Add(Me.chkSaveMPHistory)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(16, 152)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(432, 48)
        Me.GroupBox6.TabIndex = 19
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Remove Media Player History"
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(376, 12)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox6.TabIndex = 24
        Me.PictureBox6.TabStop = False
        '
        'chkSaveMPHistory
        '
        Me.chkSaveMPHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSaveMPHistory.Location = New System.Drawing.Point(16, 16)
        Me.chkSaveMPHistory.Name = "chkSaveMPHistory"
        Me.chkSaveMPHistory.Size = New System.Drawing.Size(208, 24)
        Me.chkSaveMPHistory.TabIndex = 15
        Me.chkSaveMPHistory.Text = "Remove Media Player History Tracking"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PictureBox5)
        Me.GroupBox5.Controls.Add(Me.chkSaveAutoHistory)
        Me.GroupBox5.Controls.Add(Me.chkCleanIndexDat)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(16, 72)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(432, 72)
        Me.GroupBox5.TabIndex = 18
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Remove Internet Explorer History"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(376, 10)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox5.TabIndex = 25
        Me.PictureBox5.TabStop = False
        '
        'chkSaveAutoHistory
        '
        Me.chkSaveAutoHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSaveAutoHistory.Location = New System.Drawing.Point(16, 40)
        Me.chkSaveAutoHistory.Name = "chkSaveAutoHistory"
        Me.chkSaveAutoHistory.Size = New System.Drawing.Size(216, 24)
        Me.chkSaveAutoHistory.TabIndex = 16
        Me.chkSaveAutoHistory.Text = "Remove AutoComplete History Tracking"
        '
        'chkCleanIndexDat
        '
        Me.chkCleanIndexDat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCleanIndexDat.Location = New System.Drawing.Point(16, 16)
        Me.chkCleanIndexDat.Name = "chkCleanIndexDat"
        Me.chkCleanIndexDat.Size = New System.Drawing.Size(304, 24)
        Me.chkCleanIndexDat.TabIndex = 16
        Me.chkCleanIndexDat.Text = "Remove Index.dat Files (Permanent Web Browsing History)"
        '
        'tabPlugIns
        '
        Me.tabPlugIns.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPlugIns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabPlugIns.Controls.Add(Me.GroupBox8)
        Me.tabPlugIns.Location = New System.Drawing.Point(4, 22)
        Me.tabPlugIns.Name = "tabPlugIns"
        Me.tabPlugIns.Size = New System.Drawing.Size(464, 334)
        Me.tabPlugIns.TabIndex = 4
        Me.tabPlugIns.Text = "Plug-Ins"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtPlugIns)
        Me.GroupBox8.Controls.Add(Me.lvPlugIns)
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox8.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(432, 304)
        Me.GroupBox8.TabIndex = 27
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Plug-Ins"
        '
        'txtPlugIns
        '
        Me.txtPlugIns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPlugIns.Location = New System.Drawing.Point(16, 216)
        Me.txtPlugIns.Multiline = True
        Me.txtPlugIns.Name = "txtPlugIns"
        Me.txtPlugIns.Size = New System.Drawing.Size(400, 76)
        Me.txtPlugIns.TabIndex = 4
        Me.txtPlugIns.Text = "Plug-In Information"
        '
        'lvPlugIns
        '
        Me.lvPlugIns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvPlugIns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Application, Me.ApplicationVersion, Me.ApplicationPublisher})
        Me.lvPlugIns.FullRowSelect = True
        Me.lvPlugIns.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvPlugIns.Location = New System.Drawing.Point(16, 40)
        Me.lvPlugIns.MultiSelect = False
        Me.lvPlugIns.Name = "lvPlugIns"
        Me.lvPlugIns.Size = New System.Drawing.Size(400, 168)
        Me.lvPlugIns.SmallImageList = Me.ImageList1
        Me.lvPlugIns.TabIndex = 3
        Me.lvPlugIns.View = System.Windows.Forms.View.Details
        '
        'Application
        '
        Me.Application.Text = "Application"
        Me.Application.Width = 175
        '
        'ApplicationVersion
        '
        Me.ApplicationVersion.Text = "Version"
        Me.ApplicationVersion.Width = 75
        '
        'ApplicationPublisher
        '
        Me.ApplicationPublisher.Text = "Publisher"
        Me.ApplicationPublisher.Width = 148
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Loaded Plug-Ins"
        '
        'tabSettings
        '
        Me.tabSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabSettings.Controls.Add(Me.GroupBox9)
        Me.tabSettings.Controls.Add(Me.GroupBox4)
        Me.tabSettings.Controls.Add(Me.GroupBox14)
        Me.tabSettings.Controls.Add(Me.GroupBox15)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(464, 334)
        Me.tabSettings.TabIndex = 5
        Me.tabSettings.Text = "Settings"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.PictureBox7)
        Me.GroupBox9.Controls.Add(Me.chkShowHints)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox9.Location = New System.Drawing.Point(16, 128)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(432, 48)
        Me.GroupBox9.TabIndex = 26
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Show Helpful Hints"
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(376, 10)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox7.TabIndex = 18
        Me.PictureBox7.TabStop = False
        '
        'chkShowHints
        '
        Me.chkShowHints.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowHints.Location = New System.Drawing.Point(16, 16)
        Me.chkShowHints.Name = "chkShowHints"
        Me.chkShowHints.Size = New System.Drawing.Size(112, 24)
        Me.chkShowHints.TabIndex = 16
        Me.chkShowHints.Text = "Show Helpful Hints"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.btnViewTasks)
        Me.GroupBox4.Controls.Add(Me.btnSchedule)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(16, 184)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(432, 48)
        Me.GroupBox4.TabIndex = 25
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Scheduled Tasks"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Create or View Scheduled Tasks"
        '
        'btnViewTasks
        '
        Me.btnViewTasks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnViewTasks.Location = New System.Drawing.Point(344, 16)
        Me.btnViewTasks.Name = "btnViewTasks"
        Me.btnViewTasks.TabIndex = 24
        Me.btnViewTasks.Text = "View"
        '
        'btnSchedule
        '
        Me.btnSchedule.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSchedule.Location = New System.Drawing.Point(256, 16)
        Me.btnSchedule.Name = "btnSchedule"
        Me.btnSchedule.TabIndex = 23
        Me.btnSchedule.Text = "New"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.PictureBox8)
        Me.GroupBox14.Controls.Add(Me.chkSysTray)
        Me.GroupBox14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox14.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(432, 48)
        Me.GroupBox14.TabIndex = 22
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Display in System Tray"
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(376, 10)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox8.TabIndex = 18
        Me.PictureBox8.TabStop = False
        '
        'chkSysTray
        '
        Me.chkSysTray.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSysTray.Location = New System.Drawing.Point(16, 16)
        Me.chkSysTray.Name = "chkSysTray"
        Me.chkSysTray.Size = New System.Drawing.Size(136, 24)
        Me.chkSysTray.TabIndex = 16
        Me.chkSysTray.Text = "Display in System Tray"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.PictureBox9)
        Me.GroupBox15.Controls.Add(Me.chkStartUp)
        Me.GroupBox15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox15.Location = New System.Drawing.Point(16, 72)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(432, 48)
        Me.GroupBox15.TabIndex = 21
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Run on Windows Start Up"
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(376, 10)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox9.TabIndex = 18
        Me.PictureBox9.TabStop = False
        '
        'chkStartUp
        '
        Me.chkStartUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkStartUp.Location = New System.Drawing.Point(16, 16)
        Me.chkStartUp.Name = "chkStartUp"
        Me.chkStartUp.Size = New System.Drawing.Size(144, 24)
        Me.chkStartUp.TabIndex = 16
        Me.chkStartUp.Text = "Run on Windows Start Up"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileMenu, Me.mnuToolsMenu, Me.mnuHelpMenu})
        '
        'mnuFileMenu
        '
        Me.mnuFileMenu.Index = 0
        Me.mnuFileMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuErase, Me.mnuExit})
        Me.mnuFileMenu.Text = "File"
        '
        'mnuErase
        '
        Me.mnuErase.Index = 0
        Me.mnuErase.Shortcut = System.Windows.Forms.Shortcut.F10
        Me.mnuErase.Text = "Erase"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 1
        Me.mnuExit.Text = "Exit"
        '
        'mnuToolsMenu
        '
        Me.mnuToolsMenu.Index = 1
        Me.mnuToolsMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuScheduledTaskWizard, Me.mnuViewScheduledTasks})
        Me.mnuToolsMenu.Text = "Tools"
        '
        'mnuScheduledTaskWizard
        '
        Me.mnuScheduledTaskWizard.Index = 0
        Me.mnuScheduledTaskWizard.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.mnuScheduledTaskWizard.Text = "Scheduled Task Wizard"
        '
        'mnuViewScheduledTasks
        '
        Me.mnuViewScheduledTasks.Index = 1
        Me.mnuViewScheduledTasks.Text = "View Scheduled Tasks"
        '
        'mnuHelpMenu
        '
        Me.mnuHelpMenu.Index = 2
        Me.mnuHelpMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuDownloadPlugIns, Me.mnuUpgrade, Me.mnuDonate, Me.mnuAbout})
        Me.mnuHelpMenu.Text = "Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelp.Text = "Help"
        '
        'mnuDownloadPlugIns
        '
        Me.mnuDownloadPlugIns.Index = 1
        Me.mnuDownloadPlugIns.Text = "Download Plug-Ins"
        '
        'mnuUpgrade
        '
        Me.mnuUpgrade.Index = 2
        Me.mnuUpgrade.Text = "Upgrade Product"
        '
        'mnuDonate
        '
        Me.mnuDonate.Index = 3
        Me.mnuDonate.Text = "Sponsor/Donate"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 4
        Me.mnuAbout.Text = "About"
        '
        'sbAction
        '
        Me.sbAction.Location = New System.Drawing.Point(0, 360)
        Me.sbAction.Name = "sbAction"
        Me.sbAction.Size = New System.Drawing.Size(472, 16)
        Me.sbAction.TabIndex = 13
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenu = Me.ContextMenu1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cntShow, Me.cntErase, Me.cntExit})
        '
        'cntShow
        '
        Me.cntShow.Index = 0
        Me.cntShow.Text = "Privacy History Eraser"
        '
        'cntErase
        '
        Me.cntErase.Index = 1
        Me.cntErase.Text = "Quick Erase"
        '
        'cntExit
        '
        Me.cntExit.Index = 2
        Me.cntExit.Text = "Exit"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(472, 376)
        Me.Controls.Add(Me.sbAction)
        Me.Controls.Add(Me.TabControl2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Privacy History Eraser - vendor.example"
        Me.TabControl2.ResumeLayout(False)
        Me.tabErase.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabBootup.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.tabPlugIns.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.tabSettings.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
