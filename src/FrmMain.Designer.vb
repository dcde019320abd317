Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripDisplays = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripKeypads = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripPrinters = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GreekToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.c = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainTab = New System.Windows.Forms.TabControl()
        Me.TabQueue = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.QueueModeCombo = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtFileSound = New System.Windows.Forms.Button()
        Me.LabelSoundFile = New System.Windows.Forms.Label()
        Me.PicSound = New System.Windows.Forms.PictureBox()
        Me.PcSound = New System.Windows.Forms.CheckBox()
        Me.ButClearAll = New System.Windows.Forms.Button()
        Me.GroupBoxFTP = New System.Windows.Forms.GroupBox()
        Me.CheckFTP = New System.Windows.Forms.CheckBox()
        Me.LabelFTPStatus = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextFTPFile = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextFTPPass = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextFTPClientAddress = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckFTP_Enable = New System.Windows.Forms.CheckBox()
        Me.TextFTPClientTitle = New System.Windows.Forms.TextBox()
        Me.ButtonDoFTP = New System.Windows.Forms.Button()
        Me.ButtUpdate = New System.Windows.Forms.Button()
        Me.BtnClearTree = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.TCP_Cliend = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckScreen2 = New System.Windows.Forms.CheckBox()
        Me.CheckScreen1 = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.lbClients = New System.Windows.Forms.ListBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckServer = New System.Windows.Forms.CheckBox()
        Me.GroupClients = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LblHost = New System.Windows.Forms.Label()
        Me.GroupServerSettings = New System.Windows.Forms.GroupBox()
        Me.LEDOldServer = New System.Windows.Forms.PictureBox()
        Me.ConsoleSet = New System.Windows.Forms.TabPage()
        Me.Butt_Mprog = New System.Windows.Forms.Button()
        Me.Button_Test = New System.Windows.Forms.Button()
        Me.GroupConsoles = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckScanEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBoxConsleSettings = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.MainYes = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button_Set_Reader = New System.Windows.Forms.Button()
        Me.CheckMain = New System.Windows.Forms.CheckBox()
        Me.CheckCRC16 = New System.Windows.Forms.CheckBox()
        Me.TextNewAddr = New System.Windows.Forms.TextBox()
        Me.TextBox_Addr = New System.Windows.Forms.TextBox()
        Me.Dispensers = New System.Windows.Forms.TabPage()
        Me.GroupDispenser1 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBoxPrintLogo = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ComboLanguagePrint = New System.Windows.Forms.ComboBox()
        Me.PrinterDebugLabel = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxInitAverage = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxAverageWait = New System.Windows.Forms.TextBox()
        Me.TextBoxWaiting = New System.Windows.Forms.TextBox()
        Me.ButSettings = New System.Windows.Forms.Button()
        Me.CheckPrintCompany = New System.Windows.Forms.CheckBox()
        Me.CheckSubMessage = New System.Windows.Forms.CheckBox()
        Me.CheckPrintAverage = New System.Windows.Forms.CheckBox()
        Me.CheckPrintWaiting = New System.Windows.Forms.CheckBox()
        Me.CheckPrintLetter = New System.Windows.Forms.CheckBox()
        Me.CheckPrintTime = New System.Windows.Forms.CheckBox()
        Me.CheckPrintCategory = New System.Windows.Forms.CheckBox()
        Me.CheckPrintTitle = New System.Windows.Forms.CheckBox()
        Me.BtnSetLastTickets = New System.Windows.Forms.Button()
        Me.BtnCategSet = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxCatLetters = New System.Windows.Forms.TextBox()
        Me.CheckPrinter1 = New System.Windows.Forms.CheckBox()
        Me.LedDispenser1 = New System.Windows.Forms.PictureBox()
        Me.BtnTestTicket = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxTicketMessage = New System.Windows.Forms.TextBox()
        Me.BtnSetClockPrinter = New System.Windows.Forms.Button()
        Me.BtnSynchPrinter = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxTicketTitle = New System.Windows.Forms.TextBox()
        Me.TabDisplays = New System.Windows.Forms.TabPage()
        Me.CheckDispByCategory = New System.Windows.Forms.CheckBox()
        Me.HexDebug = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DisplayOnOff = New System.Windows.Forms.Button()
        Me.TextTestDisAddr = New System.Windows.Forms.TextBox()
        Me.ButTestDisplay = New System.Windows.Forms.Button()
        Me.ScanDisplaysChek = New System.Windows.Forms.CheckBox()
        Me.CheckDispLetter = New System.Windows.Forms.CheckBox()
        Me.AutoClose = New System.Windows.Forms.CheckBox()
        Me.SerialMoniror = New System.Windows.Forms.Label()
        Me.GroupBoxMainDisplay2 = New System.Windows.Forms.GroupBox()
        Me.CombMainCharacters2 = New System.Windows.Forms.ComboBox()
        Me.ComboMainLines2 = New System.Windows.Forms.ComboBox()
        Me.ChkNumericDisp2 = New System.Windows.Forms.CheckBox()
        Me.ChkMainDisp2 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxSetDisplay = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ButtonSetDisplay = New System.Windows.Forms.Button()
        Me.TextBoxNewAddrDisp = New System.Windows.Forms.TextBox()
        Me.TextBoxOldAddrDisp = New System.Windows.Forms.TextBox()
        Me.GroupBoxMainDisplay1 = New System.Windows.Forms.GroupBox()
        Me.CombMainCharacters1 = New System.Windows.Forms.ComboBox()
        Me.ComboMainLines1 = New System.Windows.Forms.ComboBox()
        Me.ChkNumericDisp1 = New System.Windows.Forms.CheckBox()
        Me.ChkMainDisp1 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxDisplays = New System.Windows.Forms.GroupBox()
        Me.BtnRefrDispOnline = New System.Windows.Forms.Button()
        Me.Database = New System.Windows.Forms.TabPage()
        Me.ComboTypeData = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LabelPrinting = New System.Windows.Forms.Label()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.ButtPrint = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ButtDbShow = New System.Windows.Forms.Button()
        Me.CheckDatabase = New System.Windows.Forms.CheckBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TabTrafic = New System.Windows.Forms.TabPage()
        Me.Expire_lbl = New System.Windows.Forms.Label()
        Me.RegLabel = New System.Windows.Forms.Label()
        Me.BtnAppFolder = New System.Windows.Forms.Button()
        Me.ButClearList = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ButtonLogin = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.TimerOnline = New System.Windows.Forms.Timer(Me.components)
        Me.TimerFTDI = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorkerFTDI = New System.ComponentModel.BackgroundWorker()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExitQueueTerminalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextOptionDisplay = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripComboDisplay = New System.Windows.Forms.ToolStripComboBox()
        Me.radEnglish = New System.Windows.Forms.RadioButton()
        Me.RadGreek = New System.Windows.Forms.RadioButton()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TimeoutTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.BackgroundWorkerFTP = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerScanDisplays = New System.ComponentModel.BackgroundWorker()
        Me.Timer_Exp = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip1.SuspendLayout()
        Me.MainTab.SuspendLayout()
        Me.TabQueue.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicSound, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxFTP.SuspendLayout()
        Me.TCP_Cliend.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupClients.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupServerSettings.SuspendLayout()
        CType(Me.LEDOldServer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConsoleSet.SuspendLayout()
        Me.GroupConsoles.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxConsleSettings.SuspendLayout()
        Me.Dispensers.SuspendLayout()
        Me.GroupDispenser1.SuspendLayout()
        CType(Me.LedDispenser1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDisplays.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxMainDisplay2.SuspendLayout()
        Me.GroupBoxSetDisplay.SuspendLayout()
        Me.GroupBoxMainDisplay1.SuspendLayout()
        Me.GroupBoxDisplays.SuspendLayout()
        Me.Database.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTrafic.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextOptionDisplay.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDisplays, Me.ToolStripKeypads, Me.ToolStripPrinters, Me.ToolStripDropDownButton1, Me.c, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.ToolTip1.SetToolTip(Me.StatusStrip1, resources.GetString("StatusStrip1.ToolTip"))
        '
        'ToolStripDisplays
        '
        resources.ApplyResources(Me.ToolStripDisplays, "ToolStripDisplays")
        Me.ToolStripDisplays.Name = "ToolStripDisplays"
        '
        'ToolStripKeypads
        '
        resources.ApplyResources(Me.ToolStripKeypads, "ToolStripKeypads")
        Me.ToolStripKeypads.Name = "ToolStripKeypads"
        '
        'ToolStripPrinters
        '
        resources.ApplyResources(Me.ToolStripPrinters, "ToolStripPrinters")
        Me.ToolStripPrinters.Name = "ToolStripPrinters"
        '
        'ToolStripDropDownButton1
        '
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GreekToolStripMenuItem, Me.EnglishToolStripMenuItem, Me.BGToolStripMenuItem})
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'GreekToolStripMenuItem
        '
        resources.ApplyResources(Me.GreekToolStripMenuItem, "GreekToolStripMenuItem")
        Me.GreekToolStripMenuItem.Name = "GreekToolStripMenuItem"
        '
        'EnglishToolStripMenuItem
        '
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        '
        'BGToolStripMenuItem
        '
        resources.ApplyResources(Me.BGToolStripMenuItem, "BGToolStripMenuItem")
        Me.BGToolStripMenuItem.Name = "BGToolStripMenuItem"
        '
        'c
        '
        resources.ApplyResources(Me.c, "c")
        Me.c.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.c.Name = "c"
        '
        'ToolStripStatusLabel2
        '
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'MainTab
        '
        resources.ApplyResources(Me.MainTab, "MainTab")
        Me.MainTab.Controls.Add(Me.TabQueue)
        Me.MainTab.Controls.Add(Me.TCP_Cliend)
        Me.MainTab.Controls.Add(Me.ConsoleSet)
        Me.MainTab.Controls.Add(Me.Dispensers)
        Me.MainTab.Controls.Add(Me.TabDisplays)
        Me.MainTab.Controls.Add(Me.Database)
        Me.MainTab.Controls.Add(Me.TabTrafic)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.MainTab, resources.GetString("MainTab.ToolTip"))
        '
        'TabQueue
        '
        resources.ApplyResources(Me.TabQueue, "TabQueue")
        Me.TabQueue.Controls.Add(Me.Label2)
        Me.TabQueue.Controls.Add(Me.QueueModeCombo)
        Me.TabQueue.Controls.Add(Me.GroupBox3)
        Me.TabQueue.Controls.Add(Me.ButClearAll)
        Me.TabQueue.Controls.Add(Me.GroupBoxFTP)
        Me.TabQueue.Controls.Add(Me.ButtUpdate)
        Me.TabQueue.Controls.Add(Me.BtnClearTree)
        Me.TabQueue.Controls.Add(Me.Button1)
        Me.TabQueue.Controls.Add(Me.TreeView1)
        Me.TabQueue.Name = "TabQueue"
        Me.ToolTip1.SetToolTip(Me.TabQueue, resources.GetString("TabQueue.ToolTip"))
        Me.TabQueue.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'QueueModeCombo
        '
        resources.ApplyResources(Me.QueueModeCombo, "QueueModeCombo")
        Me.QueueModeCombo.FormattingEnabled = True
        Me.QueueModeCombo.Items.AddRange(New Object() {resources.GetString("QueueModeCombo.Items"), resources.GetString("QueueModeCombo.Items1")})
        Me.QueueModeCombo.Name = "QueueModeCombo"
        Me.ToolTip1.SetToolTip(Me.QueueModeCombo, resources.GetString("QueueModeCombo.ToolTip"))
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.ButtFileSound)
        Me.GroupBox3.Controls.Add(Me.LabelSoundFile)
        Me.GroupBox3.Controls.Add(Me.PicSound)
        Me.GroupBox3.Controls.Add(Me.PcSound)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, resources.GetString("GroupBox3.ToolTip"))
        '
        'ButtFileSound
        '
        resources.ApplyResources(Me.ButtFileSound, "ButtFileSound")
        Me.ButtFileSound.Name = "ButtFileSound"
        Me.ToolTip1.SetToolTip(Me.ButtFileSound, resources.GetString("ButtFileSound.ToolTip"))
        Me.ButtFileSound.UseVisualStyleBackColor = True
        '
        'LabelSoundFile
        '
        resources.ApplyResources(Me.LabelSoundFile, "LabelSoundFile")
        Me.LabelSoundFile.Name = "LabelSoundFile"
        Me.ToolTip1.SetToolTip(Me.LabelSoundFile, resources.GetString("LabelSoundFile.ToolTip"))
        '
        'PicSound
        '
        resources.ApplyResources(Me.PicSound, "PicSound")
        Me.PicSound.Name = "PicSound"
        Me.PicSound.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicSound, resources.GetString("PicSound.ToolTip"))
        '
        'PcSound
        '
        resources.ApplyResources(Me.PcSound, "PcSound")
        Me.PcSound.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.PcSound.Name = "PcSound"
        Me.ToolTip1.SetToolTip(Me.PcSound, resources.GetString("PcSound.ToolTip"))
        Me.PcSound.UseVisualStyleBackColor = True
        '
        'ButClearAll
        '
        resources.ApplyResources(Me.ButClearAll, "ButClearAll")
        Me.ButClearAll.Name = "ButClearAll"
        Me.ToolTip1.SetToolTip(Me.ButClearAll, resources.GetString("ButClearAll.ToolTip"))
        Me.ButClearAll.UseVisualStyleBackColor = True
        '
        'GroupBoxFTP
        '
        resources.ApplyResources(Me.GroupBoxFTP, "GroupBoxFTP")
        Me.GroupBoxFTP.Controls.Add(Me.CheckFTP)
        Me.GroupBoxFTP.Controls.Add(Me.LabelFTPStatus)
        Me.GroupBoxFTP.Controls.Add(Me.Label19)
        Me.GroupBoxFTP.Controls.Add(Me.TextFTPFile)
        Me.GroupBoxFTP.Controls.Add(Me.Label18)
        Me.GroupBoxFTP.Controls.Add(Me.TextFTPPass)
        Me.GroupBoxFTP.Controls.Add(Me.Label17)
        Me.GroupBoxFTP.Controls.Add(Me.TextFTPClientAddress)
        Me.GroupBoxFTP.Controls.Add(Me.Label16)
        Me.GroupBoxFTP.Controls.Add(Me.CheckFTP_Enable)
        Me.GroupBoxFTP.Controls.Add(Me.TextFTPClientTitle)
        Me.GroupBoxFTP.Controls.Add(Me.ButtonDoFTP)
        Me.GroupBoxFTP.Name = "GroupBoxFTP"
        Me.GroupBoxFTP.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBoxFTP, resources.GetString("GroupBoxFTP.ToolTip"))
        '
        'CheckFTP
        '
        resources.ApplyResources(Me.CheckFTP, "CheckFTP")
        Me.CheckFTP.Name = "CheckFTP"
        Me.ToolTip1.SetToolTip(Me.CheckFTP, resources.GetString("CheckFTP.ToolTip"))
        Me.CheckFTP.UseVisualStyleBackColor = True
        '
        'LabelFTPStatus
        '
        resources.ApplyResources(Me.LabelFTPStatus, "LabelFTPStatus")
        Me.LabelFTPStatus.Name = "LabelFTPStatus"
        Me.ToolTip1.SetToolTip(Me.LabelFTPStatus, resources.GetString("LabelFTPStatus.ToolTip"))
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        Me.ToolTip1.SetToolTip(Me.Label19, resources.GetString("Label19.ToolTip"))
        '
        'TextFTPFile
        '
        resources.ApplyResources(Me.TextFTPFile, "TextFTPFile")
        Me.TextFTPFile.Name = "TextFTPFile"
        Me.ToolTip1.SetToolTip(Me.TextFTPFile, resources.GetString("TextFTPFile.ToolTip"))
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        Me.ToolTip1.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
        '
        'TextFTPPass
        '
        resources.ApplyResources(Me.TextFTPPass, "TextFTPPass")
        Me.TextFTPPass.Name = "TextFTPPass"
        Me.ToolTip1.SetToolTip(Me.TextFTPPass, resources.GetString("TextFTPPass.ToolTip"))
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'TextFTPClientAddress
        '
        resources.ApplyResources(Me.TextFTPClientAddress, "TextFTPClientAddress")
        Me.TextFTPClientAddress.Name = "TextFTPClientAddress"
        Me.ToolTip1.SetToolTip(Me.TextFTPClientAddress, resources.GetString("TextFTPClientAddress.ToolTip"))
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'CheckFTP_Enable
        '
        resources.ApplyResources(Me.CheckFTP_Enable, "CheckFTP_Enable")
        Me.CheckFTP_Enable.Name = "CheckFTP_Enable"
        Me.ToolTip1.SetToolTip(Me.CheckFTP_Enable, resources.GetString("CheckFTP_Enable.ToolTip"))
        Me.CheckFTP_Enable.UseVisualStyleBackColor = True
        '
        'TextFTPClientTitle
        '
        resources.ApplyResources(Me.TextFTPClientTitle, "TextFTPClientTitle")
        Me.TextFTPClientTitle.Name = "TextFTPClientTitle"
        Me.TextFTPClientTitle.Tag = "test"
        Me.ToolTip1.SetToolTip(Me.TextFTPClientTitle, resources.GetString("TextFTPClientTitle.ToolTip"))
        '
        'ButtonDoFTP
        '
        resources.ApplyResources(Me.ButtonDoFTP, "ButtonDoFTP")
        Me.ButtonDoFTP.Name = "ButtonDoFTP"
        Me.ToolTip1.SetToolTip(Me.ButtonDoFTP, resources.GetString("ButtonDoFTP.ToolTip"))
        Me.ButtonDoFTP.UseVisualStyleBackColor = True
        '
        'ButtUpdate
        '
        resources.ApplyResources(Me.ButtUpdate, "ButtUpdate")
        Me.ButtUpdate.Name = "ButtUpdate"
        Me.ToolTip1.SetToolTip(Me.ButtUpdate, resources.GetString("ButtUpdate.ToolTip"))
        Me.ButtUpdate.UseVisualStyleBackColor = True
        '
        'BtnClearTree
        '
        resources.ApplyResources(Me.BtnClearTree, "BtnClearTree")
        Me.BtnClearTree.Name = "BtnClearTree"
        Me.ToolTip1.SetToolTip(Me.BtnClearTree, resources.GetString("BtnClearTree.ToolTip"))
        Me.BtnClearTree.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Name = "TreeView1"
        Me.ToolTip1.SetToolTip(Me.TreeView1, resources.GetString("TreeView1.ToolTip"))
        '
        'TCP_Cliend
        '
        resources.ApplyResources(Me.TCP_Cliend, "TCP_Cliend")
        Me.TCP_Cliend.BackColor = System.Drawing.SystemColors.Control
        Me.TCP_Cliend.Controls.Add(Me.Label1)
        Me.TCP_Cliend.Controls.Add(Me.GroupBox2)
        Me.TCP_Cliend.Controls.Add(Me.PictureBox3)
        Me.TCP_Cliend.Controls.Add(Me.lbClients)
        Me.TCP_Cliend.Controls.Add(Me.TextBox1)
        Me.TCP_Cliend.Controls.Add(Me.CheckServer)
        Me.TCP_Cliend.Controls.Add(Me.GroupClients)
        Me.TCP_Cliend.Controls.Add(Me.LblHost)
        Me.TCP_Cliend.Controls.Add(Me.GroupServerSettings)
        Me.TCP_Cliend.Name = "TCP_Cliend"
        Me.ToolTip1.SetToolTip(Me.TCP_Cliend, resources.GetString("TCP_Cliend.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.CheckScreen2)
        Me.GroupBox2.Controls.Add(Me.CheckScreen1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, resources.GetString("GroupBox2.ToolTip"))
        '
        'CheckScreen2
        '
        resources.ApplyResources(Me.CheckScreen2, "CheckScreen2")
        Me.CheckScreen2.Name = "CheckScreen2"
        Me.ToolTip1.SetToolTip(Me.CheckScreen2, resources.GetString("CheckScreen2.ToolTip"))
        Me.CheckScreen2.UseVisualStyleBackColor = True
        '
        'CheckScreen1
        '
        resources.ApplyResources(Me.CheckScreen1, "CheckScreen1")
        Me.CheckScreen1.Name = "CheckScreen1"
        Me.ToolTip1.SetToolTip(Me.CheckScreen1, resources.GetString("CheckScreen1.ToolTip"))
        Me.CheckScreen1.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Image = My.Resources.Resources.server
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, resources.GetString("PictureBox3.ToolTip"))
        '
        'lbClients
        '
        resources.ApplyResources(Me.lbClients, "lbClients")
        Me.lbClients.FormattingEnabled = True
        Me.lbClients.Name = "lbClients"
        Me.ToolTip1.SetToolTip(Me.lbClients, resources.GetString("lbClients.ToolTip"))
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.TextBox1, resources.GetString("TextBox1.ToolTip"))
        '
        'CheckServer
        '
        resources.ApplyResources(Me.CheckServer, "CheckServer")
        Me.CheckServer.Name = "CheckServer"
        Me.ToolTip1.SetToolTip(Me.CheckServer, resources.GetString("CheckServer.ToolTip"))
        Me.CheckServer.UseVisualStyleBackColor = True
        '
        'GroupClients
        '
        resources.ApplyResources(Me.GroupClients, "GroupClients")
        Me.GroupClients.Controls.Add(Me.PictureBox2)
        Me.GroupClients.Name = "GroupClients"
        Me.GroupClients.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupClients, resources.GetString("GroupClients.ToolTip"))
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Image = My.Resources.Resources.computer
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'LblHost
        '
        resources.ApplyResources(Me.LblHost, "LblHost")
        Me.LblHost.Name = "LblHost"
        Me.ToolTip1.SetToolTip(Me.LblHost, resources.GetString("LblHost.ToolTip"))
        '
        'GroupServerSettings
        '
        resources.ApplyResources(Me.GroupServerSettings, "GroupServerSettings")
        Me.GroupServerSettings.BackColor = System.Drawing.SystemColors.Control
        Me.GroupServerSettings.Controls.Add(Me.LEDOldServer)
        Me.GroupServerSettings.Name = "GroupServerSettings"
        Me.GroupServerSettings.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupServerSettings, resources.GetString("GroupServerSettings.ToolTip"))
        '
        'LEDOldServer
        '
        resources.ApplyResources(Me.LEDOldServer, "LEDOldServer")
        Me.LEDOldServer.Image = My.Resources.Resources.ledCornerGray
        Me.LEDOldServer.Name = "LEDOldServer"
        Me.LEDOldServer.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LEDOldServer, resources.GetString("LEDOldServer.ToolTip"))
        '
        'ConsoleSet
        '
        resources.ApplyResources(Me.ConsoleSet, "ConsoleSet")
        Me.ConsoleSet.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.ConsoleSet.Controls.Add(Me.Butt_Mprog)
        Me.ConsoleSet.Controls.Add(Me.Button_Test)
        Me.ConsoleSet.Controls.Add(Me.GroupConsoles)
        Me.ConsoleSet.Controls.Add(Me.GroupBoxConsleSettings)
        Me.ConsoleSet.Name = "ConsoleSet"
        Me.ToolTip1.SetToolTip(Me.ConsoleSet, resources.GetString("ConsoleSet.ToolTip"))
        '
        'Butt_Mprog
        '
        resources.ApplyResources(Me.Butt_Mprog, "Butt_Mprog")
        Me.Butt_Mprog.Name = "Butt_Mprog"
        Me.ToolTip1.SetToolTip(Me.Butt_Mprog, resources.GetString("Butt_Mprog.ToolTip"))
        Me.Butt_Mprog.UseVisualStyleBackColor = True
        '
        'Button_Test
        '
        resources.ApplyResources(Me.Button_Test, "Button_Test")
        Me.Button_Test.Name = "Button_Test"
        Me.ToolTip1.SetToolTip(Me.Button_Test, resources.GetString("Button_Test.ToolTip"))
        Me.Button_Test.UseVisualStyleBackColor = True
        '
        'GroupConsoles
        '
        resources.ApplyResources(Me.GroupConsoles, "GroupConsoles")
        Me.GroupConsoles.Controls.Add(Me.PictureBox1)
        Me.GroupConsoles.Controls.Add(Me.CheckScanEnable)
        Me.GroupConsoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupConsoles.Name = "GroupConsoles"
        Me.GroupConsoles.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupConsoles, resources.GetString("GroupConsoles.ToolTip"))
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.Resources.calculator
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'CheckScanEnable
        '
        resources.ApplyResources(Me.CheckScanEnable, "CheckScanEnable")
        Me.CheckScanEnable.Name = "CheckScanEnable"
        Me.ToolTip1.SetToolTip(Me.CheckScanEnable, resources.GetString("CheckScanEnable.ToolTip"))
        Me.CheckScanEnable.UseVisualStyleBackColor = True
        '
        'GroupBoxConsleSettings
        '
        resources.ApplyResources(Me.GroupBoxConsleSettings, "GroupBoxConsleSettings")
        Me.GroupBoxConsleSettings.Controls.Add(Me.Button2)
        Me.GroupBoxConsleSettings.Controls.Add(Me.MainYes)
        Me.GroupBoxConsleSettings.Controls.Add(Me.Label6)
        Me.GroupBoxConsleSettings.Controls.Add(Me.Label5)
        Me.GroupBoxConsleSettings.Controls.Add(Me.Button_Set_Reader)
        Me.GroupBoxConsleSettings.Controls.Add(Me.CheckMain)
        Me.GroupBoxConsleSettings.Controls.Add(Me.CheckCRC16)
        Me.GroupBoxConsleSettings.Controls.Add(Me.TextNewAddr)
        Me.GroupBoxConsleSettings.Controls.Add(Me.TextBox_Addr)
        Me.GroupBoxConsleSettings.Name = "GroupBoxConsleSettings"
        Me.GroupBoxConsleSettings.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBoxConsleSettings, resources.GetString("GroupBoxConsleSettings.ToolTip"))
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.Red
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'MainYes
        '
        resources.ApplyResources(Me.MainYes, "MainYes")
        Me.MainYes.Name = "MainYes"
        Me.ToolTip1.SetToolTip(Me.MainYes, resources.GetString("MainYes.ToolTip"))
        Me.MainYes.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Button_Set_Reader
        '
        resources.ApplyResources(Me.Button_Set_Reader, "Button_Set_Reader")
        Me.Button_Set_Reader.Name = "Button_Set_Reader"
        Me.ToolTip1.SetToolTip(Me.Button_Set_Reader, resources.GetString("Button_Set_Reader.ToolTip"))
        Me.Button_Set_Reader.UseVisualStyleBackColor = True
        '
        'CheckMain
        '
        resources.ApplyResources(Me.CheckMain, "CheckMain")
        Me.CheckMain.Name = "CheckMain"
        Me.ToolTip1.SetToolTip(Me.CheckMain, resources.GetString("CheckMain.ToolTip"))
        Me.CheckMain.UseVisualStyleBackColor = True
        '
        'CheckCRC16
        '
        resources.ApplyResources(Me.CheckCRC16, "CheckCRC16")
        Me.CheckCRC16.Name = "CheckCRC16"
        Me.ToolTip1.SetToolTip(Me.CheckCRC16, resources.GetString("CheckCRC16.ToolTip"))
        Me.CheckCRC16.UseVisualStyleBackColor = True
        '
        'TextNewAddr
        '
        resources.ApplyResources(Me.TextNewAddr, "TextNewAddr")
        Me.TextNewAddr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextNewAddr.Name = "TextNewAddr"
        Me.ToolTip1.SetToolTip(Me.TextNewAddr, resources.GetString("TextNewAddr.ToolTip"))
        '
        'TextBox_Addr
        '
        resources.ApplyResources(Me.TextBox_Addr, "TextBox_Addr")
        Me.TextBox_Addr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_Addr.Name = "TextBox_Addr"
        Me.ToolTip1.SetToolTip(Me.TextBox_Addr, resources.GetString("TextBox_Addr.ToolTip"))
        '
        'Dispensers
        '
        resources.ApplyResources(Me.Dispensers, "Dispensers")
        Me.Dispensers.BackColor = System.Drawing.Color.Beige
        Me.Dispensers.Controls.Add(Me.GroupDispenser1)
        Me.Dispensers.Name = "Dispensers"
        Me.ToolTip1.SetToolTip(Me.Dispensers, resources.GetString("Dispensers.ToolTip"))
        '
        'GroupDispenser1
        '
        resources.ApplyResources(Me.GroupDispenser1, "GroupDispenser1")
        Me.GroupDispenser1.Controls.Add(Me.Label21)
        Me.GroupDispenser1.Controls.Add(Me.TextBoxPrintLogo)
        Me.GroupDispenser1.Controls.Add(Me.Label20)
        Me.GroupDispenser1.Controls.Add(Me.ComboLanguagePrint)
        Me.GroupDispenser1.Controls.Add(Me.PrinterDebugLabel)
        Me.GroupDispenser1.Controls.Add(Me.Label13)
        Me.GroupDispenser1.Controls.Add(Me.TextBoxInitAverage)
        Me.GroupDispenser1.Controls.Add(Me.Label12)
        Me.GroupDispenser1.Controls.Add(Me.Label11)
        Me.GroupDispenser1.Controls.Add(Me.TextBoxAverageWait)
        Me.GroupDispenser1.Controls.Add(Me.TextBoxWaiting)
        Me.GroupDispenser1.Controls.Add(Me.ButSettings)
        Me.GroupDispenser1.Controls.Add(Me.CheckPrintCompany)
        Me.GroupDispenser1.Controls.Add(Me.CheckSubMessage)
        Me.GroupDispenser1.Controls.Add(Me.CheckPrintAverage)
        Me.GroupDispenser1.Controls.Add(Me.CheckPrintWaiting)
        Me.GroupDispenser1.Controls.Add(Me.CheckPrintLetter)
        Me.GroupDispenser1.Controls.Add(Me.CheckPrintTime)
        Me.GroupDispenser1.Controls.Add(Me.CheckPrintCategory)
        Me.GroupDispenser1.Controls.Add(Me.CheckPrintTitle)
        Me.GroupDispenser1.Controls.Add(Me.BtnSetLastTickets)
        Me.GroupDispenser1.Controls.Add(Me.BtnCategSet)
        Me.GroupDispenser1.Controls.Add(Me.Label9)
        Me.GroupDispenser1.Controls.Add(Me.TextBoxCatLetters)
        Me.GroupDispenser1.Controls.Add(Me.CheckPrinter1)
        Me.GroupDispenser1.Controls.Add(Me.LedDispenser1)
        Me.GroupDispenser1.Controls.Add(Me.BtnTestTicket)
        Me.GroupDispenser1.Controls.Add(Me.Label4)
        Me.GroupDispenser1.Controls.Add(Me.TextBoxTicketMessage)
        Me.GroupDispenser1.Controls.Add(Me.BtnSetClockPrinter)
        Me.GroupDispenser1.Controls.Add(Me.BtnSynchPrinter)
        Me.GroupDispenser1.Controls.Add(Me.Label3)
        Me.GroupDispenser1.Controls.Add(Me.TextBoxTicketTitle)
        Me.GroupDispenser1.Name = "GroupDispenser1"
        Me.GroupDispenser1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupDispenser1, resources.GetString("GroupDispenser1.ToolTip"))
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        Me.ToolTip1.SetToolTip(Me.Label21, resources.GetString("Label21.ToolTip"))
        '
        'TextBoxPrintLogo
        '
        resources.ApplyResources(Me.TextBoxPrintLogo, "TextBoxPrintLogo")
        Me.TextBoxPrintLogo.Name = "TextBoxPrintLogo"
        Me.ToolTip1.SetToolTip(Me.TextBoxPrintLogo, resources.GetString("TextBoxPrintLogo.ToolTip"))
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        Me.ToolTip1.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'ComboLanguagePrint
        '
        resources.ApplyResources(Me.ComboLanguagePrint, "ComboLanguagePrint")
        Me.ComboLanguagePrint.FormattingEnabled = True
        Me.ComboLanguagePrint.Items.AddRange(New Object() {resources.GetString("ComboLanguagePrint.Items"), resources.GetString("ComboLanguagePrint.Items1"), resources.GetString("ComboLanguagePrint.Items2"), resources.GetString("ComboLanguagePrint.Items3"), resources.GetString("ComboLanguagePrint.Items4"), resources.GetString("ComboLanguagePrint.Items5")})
        Me.ComboLanguagePrint.Name = "ComboLanguagePrint"
        Me.ToolTip1.SetToolTip(Me.ComboLanguagePrint, resources.GetString("ComboLanguagePrint.ToolTip"))
        '
        'PrinterDebugLabel
        '
        resources.ApplyResources(Me.PrinterDebugLabel, "PrinterDebugLabel")
        Me.PrinterDebugLabel.Name = "PrinterDebugLabel"
        Me.ToolTip1.SetToolTip(Me.PrinterDebugLabel, resources.GetString("PrinterDebugLabel.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'TextBoxInitAverage
        '
        resources.ApplyResources(Me.TextBoxInitAverage, "TextBoxInitAverage")
        Me.TextBoxInitAverage.Name = "TextBoxInitAverage"
        Me.ToolTip1.SetToolTip(Me.TextBoxInitAverage, resources.GetString("TextBoxInitAverage.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'TextBoxAverageWait
        '
        resources.ApplyResources(Me.TextBoxAverageWait, "TextBoxAverageWait")
        Me.TextBoxAverageWait.Name = "TextBoxAverageWait"
        Me.ToolTip1.SetToolTip(Me.TextBoxAverageWait, resources.GetString("TextBoxAverageWait.ToolTip"))
        '
        'TextBoxWaiting
        '
        resources.ApplyResources(Me.TextBoxWaiting, "TextBoxWaiting")
        Me.TextBoxWaiting.Name = "TextBoxWaiting"
        Me.ToolTip1.SetToolTip(Me.TextBoxWaiting, resources.GetString("TextBoxWaiting.ToolTip"))
        '
        'ButSettings
        '
        resources.ApplyResources(Me.ButSettings, "ButSettings")
        Me.ButSettings.Name = "ButSettings"
        Me.ToolTip1.SetToolTip(Me.ButSettings, resources.GetString("ButSettings.ToolTip"))
        Me.ButSettings.UseVisualStyleBackColor = True
        '
        'CheckPrintCompany
        '
        resources.ApplyResources(Me.CheckPrintCompany, "CheckPrintCompany")
        Me.CheckPrintCompany.Checked = True
        Me.CheckPrintCompany.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPrintCompany.Name = "CheckPrintCompany"
        Me.ToolTip1.SetToolTip(Me.CheckPrintCompany, resources.GetString("CheckPrintCompany.ToolTip"))
        Me.CheckPrintCompany.UseVisualStyleBackColor = True
        '
        'CheckSubMessage
        '
        resources.ApplyResources(Me.CheckSubMessage, "CheckSubMessage")
        Me.CheckSubMessage.Checked = True
        Me.CheckSubMessage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckSubMessage.Name = "CheckSubMessage"
        Me.ToolTip1.SetToolTip(Me.CheckSubMessage, resources.GetString("CheckSubMessage.ToolTip"))
        Me.CheckSubMessage.UseVisualStyleBackColor = True
        '
        'CheckPrintAverage
        '
        resources.ApplyResources(Me.CheckPrintAverage, "CheckPrintAverage")
        Me.CheckPrintAverage.Checked = True
        Me.CheckPrintAverage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPrintAverage.Name = "CheckPrintAverage"
        Me.ToolTip1.SetToolTip(Me.CheckPrintAverage, resources.GetString("CheckPrintAverage.ToolTip"))
        Me.CheckPrintAverage.UseVisualStyleBackColor = True
        '
        'CheckPrintWaiting
        '
        resources.ApplyResources(Me.CheckPrintWaiting, "CheckPrintWaiting")
        Me.CheckPrintWaiting.Checked = True
        Me.CheckPrintWaiting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPrintWaiting.Name = "CheckPrintWaiting"
        Me.ToolTip1.SetToolTip(Me.CheckPrintWaiting, resources.GetString("CheckPrintWaiting.ToolTip"))
        Me.CheckPrintWaiting.UseVisualStyleBackColor = True
        '
        'CheckPrintLetter
        '
        resources.ApplyResources(Me.CheckPrintLetter, "CheckPrintLetter")
        Me.CheckPrintLetter.Checked = True
        Me.CheckPrintLetter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPrintLetter.Name = "CheckPrintLetter"
        Me.ToolTip1.SetToolTip(Me.CheckPrintLetter, resources.GetString("CheckPrintLetter.ToolTip"))
        Me.CheckPrintLetter.UseVisualStyleBackColor = True
        '
        'CheckPrintTime
        '
        resources.ApplyResources(Me.CheckPrintTime, "CheckPrintTime")
        Me.CheckPrintTime.Checked = True
        Me.CheckPrintTime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPrintTime.Name = "CheckPrintTime"
        Me.ToolTip1.SetToolTip(Me.CheckPrintTime, resources.GetString("CheckPrintTime.ToolTip"))
        Me.CheckPrintTime.UseVisualStyleBackColor = True
        '
        'CheckPrintCategory
        '
        resources.ApplyResources(Me.CheckPrintCategory, "CheckPrintCategory")
        Me.CheckPrintCategory.Checked = True
        Me.CheckPrintCategory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPrintCategory.Name = "CheckPrintCategory"
        Me.ToolTip1.SetToolTip(Me.CheckPrintCategory, resources.GetString("CheckPrintCategory.ToolTip"))
        Me.CheckPrintCategory.UseVisualStyleBackColor = True
        '
        'CheckPrintTitle
        '
        resources.ApplyResources(Me.CheckPrintTitle, "CheckPrintTitle")
        Me.CheckPrintTitle.Checked = True
        Me.CheckPrintTitle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPrintTitle.Name = "CheckPrintTitle"
        Me.ToolTip1.SetToolTip(Me.CheckPrintTitle, resources.GetString("CheckPrintTitle.ToolTip"))
        Me.CheckPrintTitle.UseVisualStyleBackColor = True
        '
        'BtnSetLastTickets
        '
        resources.ApplyResources(Me.BtnSetLastTickets, "BtnSetLastTickets")
        Me.BtnSetLastTickets.Name = "BtnSetLastTickets"
        Me.ToolTip1.SetToolTip(Me.BtnSetLastTickets, resources.GetString("BtnSetLastTickets.ToolTip"))
        Me.BtnSetLastTickets.UseVisualStyleBackColor = True
        '
        'BtnCategSet
        '
        resources.ApplyResources(Me.BtnCategSet, "BtnCategSet")
        Me.BtnCategSet.Name = "BtnCategSet"
        Me.ToolTip1.SetToolTip(Me.BtnCategSet, resources.GetString("BtnCategSet.ToolTip"))
        Me.BtnCategSet.UseVisualStyleBackColor = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'TextBoxCatLetters
        '
        resources.ApplyResources(Me.TextBoxCatLetters, "TextBoxCatLetters")
        Me.TextBoxCatLetters.Name = "TextBoxCatLetters"
        Me.ToolTip1.SetToolTip(Me.TextBoxCatLetters, resources.GetString("TextBoxCatLetters.ToolTip"))
        '
        'CheckPrinter1
        '
        resources.ApplyResources(Me.CheckPrinter1, "CheckPrinter1")
        Me.CheckPrinter1.Name = "CheckPrinter1"
        Me.ToolTip1.SetToolTip(Me.CheckPrinter1, resources.GetString("CheckPrinter1.ToolTip"))
        Me.CheckPrinter1.UseVisualStyleBackColor = True
        '
        'LedDispenser1
        '
        resources.ApplyResources(Me.LedDispenser1, "LedDispenser1")
        Me.LedDispenser1.Image = My.Resources.Resources.ledCornerGray
        Me.LedDispenser1.Name = "LedDispenser1"
        Me.LedDispenser1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LedDispenser1, resources.GetString("LedDispenser1.ToolTip"))
        '
        'BtnTestTicket
        '
        resources.ApplyResources(Me.BtnTestTicket, "BtnTestTicket")
        Me.BtnTestTicket.Name = "BtnTestTicket"
        Me.ToolTip1.SetToolTip(Me.BtnTestTicket, resources.GetString("BtnTestTicket.ToolTip"))
        Me.BtnTestTicket.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'TextBoxTicketMessage
        '
        resources.ApplyResources(Me.TextBoxTicketMessage, "TextBoxTicketMessage")
        Me.TextBoxTicketMessage.Name = "TextBoxTicketMessage"
        Me.ToolTip1.SetToolTip(Me.TextBoxTicketMessage, resources.GetString("TextBoxTicketMessage.ToolTip"))
        '
        'BtnSetClockPrinter
        '
        resources.ApplyResources(Me.BtnSetClockPrinter, "BtnSetClockPrinter")
        Me.BtnSetClockPrinter.Name = "BtnSetClockPrinter"
        Me.ToolTip1.SetToolTip(Me.BtnSetClockPrinter, resources.GetString("BtnSetClockPrinter.ToolTip"))
        Me.BtnSetClockPrinter.UseVisualStyleBackColor = True
        '
        'BtnSynchPrinter
        '
        resources.ApplyResources(Me.BtnSynchPrinter, "BtnSynchPrinter")
        Me.BtnSynchPrinter.Name = "BtnSynchPrinter"
        Me.ToolTip1.SetToolTip(Me.BtnSynchPrinter, resources.GetString("BtnSynchPrinter.ToolTip"))
        Me.BtnSynchPrinter.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'TextBoxTicketTitle
        '
        resources.ApplyResources(Me.TextBoxTicketTitle, "TextBoxTicketTitle")
        Me.TextBoxTicketTitle.Name = "TextBoxTicketTitle"
        Me.ToolTip1.SetToolTip(Me.TextBoxTicketTitle, resources.GetString("TextBoxTicketTitle.ToolTip"))
        '
        'TabDisplays
        '
        resources.ApplyResources(Me.TabDisplays, "TabDisplays")
        Me.TabDisplays.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabDisplays.Controls.Add(Me.CheckDispByCategory)
        Me.TabDisplays.Controls.Add(Me.HexDebug)
        Me.TabDisplays.Controls.Add(Me.GroupBox1)
        Me.TabDisplays.Controls.Add(Me.ScanDisplaysChek)
        Me.TabDisplays.Controls.Add(Me.CheckDispLetter)
        Me.TabDisplays.Controls.Add(Me.AutoClose)
        Me.TabDisplays.Controls.Add(Me.SerialMoniror)
        Me.TabDisplays.Controls.Add(Me.GroupBoxMainDisplay2)
        Me.TabDisplays.Controls.Add(Me.GroupBoxSetDisplay)
        Me.TabDisplays.Controls.Add(Me.GroupBoxMainDisplay1)
        Me.TabDisplays.Controls.Add(Me.GroupBoxDisplays)
        Me.TabDisplays.Name = "TabDisplays"
        Me.ToolTip1.SetToolTip(Me.TabDisplays, resources.GetString("TabDisplays.ToolTip"))
        '
        'CheckDispByCategory
        '
        resources.ApplyResources(Me.CheckDispByCategory, "CheckDispByCategory")
        Me.CheckDispByCategory.Name = "CheckDispByCategory"
        Me.ToolTip1.SetToolTip(Me.CheckDispByCategory, resources.GetString("CheckDispByCategory.ToolTip"))
        Me.CheckDispByCategory.UseVisualStyleBackColor = True
        '
        'HexDebug
        '
        resources.ApplyResources(Me.HexDebug, "HexDebug")
        Me.HexDebug.ForeColor = System.Drawing.Color.Coral
        Me.HexDebug.Name = "HexDebug"
        Me.ToolTip1.SetToolTip(Me.HexDebug, resources.GetString("HexDebug.ToolTip"))
        Me.HexDebug.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.DisplayOnOff)
        Me.GroupBox1.Controls.Add(Me.TextTestDisAddr)
        Me.GroupBox1.Controls.Add(Me.ButTestDisplay)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'DisplayOnOff
        '
        resources.ApplyResources(Me.DisplayOnOff, "DisplayOnOff")
        Me.DisplayOnOff.Name = "DisplayOnOff"
        Me.ToolTip1.SetToolTip(Me.DisplayOnOff, resources.GetString("DisplayOnOff.ToolTip"))
        Me.DisplayOnOff.UseVisualStyleBackColor = True
        '
        'TextTestDisAddr
        '
        resources.ApplyResources(Me.TextTestDisAddr, "TextTestDisAddr")
        Me.TextTestDisAddr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextTestDisAddr.Name = "TextTestDisAddr"
        Me.ToolTip1.SetToolTip(Me.TextTestDisAddr, resources.GetString("TextTestDisAddr.ToolTip"))
        '
        'ButTestDisplay
        '
        resources.ApplyResources(Me.ButTestDisplay, "ButTestDisplay")
        Me.ButTestDisplay.Name = "ButTestDisplay"
        Me.ToolTip1.SetToolTip(Me.ButTestDisplay, resources.GetString("ButTestDisplay.ToolTip"))
        Me.ButTestDisplay.UseVisualStyleBackColor = True
        '
        'ScanDisplaysChek
        '
        resources.ApplyResources(Me.ScanDisplaysChek, "ScanDisplaysChek")
        Me.ScanDisplaysChek.Name = "ScanDisplaysChek"
        Me.ToolTip1.SetToolTip(Me.ScanDisplaysChek, resources.GetString("ScanDisplaysChek.ToolTip"))
        Me.ScanDisplaysChek.UseVisualStyleBackColor = True
        '
        'CheckDispLetter
        '
        resources.ApplyResources(Me.CheckDispLetter, "CheckDispLetter")
        Me.CheckDispLetter.Name = "CheckDispLetter"
        Me.ToolTip1.SetToolTip(Me.CheckDispLetter, resources.GetString("CheckDispLetter.ToolTip"))
        Me.CheckDispLetter.UseVisualStyleBackColor = True
        '
        'AutoClose
        '
        resources.ApplyResources(Me.AutoClose, "AutoClose")
        Me.AutoClose.Name = "AutoClose"
        Me.ToolTip1.SetToolTip(Me.AutoClose, resources.GetString("AutoClose.ToolTip"))
        Me.AutoClose.UseVisualStyleBackColor = True
        '
        'SerialMoniror
        '
        resources.ApplyResources(Me.SerialMoniror, "SerialMoniror")
        Me.SerialMoniror.Name = "SerialMoniror"
        Me.ToolTip1.SetToolTip(Me.SerialMoniror, resources.GetString("SerialMoniror.ToolTip"))
        '
        'GroupBoxMainDisplay2
        '
        resources.ApplyResources(Me.GroupBoxMainDisplay2, "GroupBoxMainDisplay2")
        Me.GroupBoxMainDisplay2.Controls.Add(Me.CombMainCharacters2)
        Me.GroupBoxMainDisplay2.Controls.Add(Me.ComboMainLines2)
        Me.GroupBoxMainDisplay2.Controls.Add(Me.ChkNumericDisp2)
        Me.GroupBoxMainDisplay2.Controls.Add(Me.ChkMainDisp2)
        Me.GroupBoxMainDisplay2.Name = "GroupBoxMainDisplay2"
        Me.GroupBoxMainDisplay2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBoxMainDisplay2, resources.GetString("GroupBoxMainDisplay2.ToolTip"))
        '
        'CombMainCharacters2
        '
        resources.ApplyResources(Me.CombMainCharacters2, "CombMainCharacters2")
        Me.CombMainCharacters2.FormattingEnabled = True
        Me.CombMainCharacters2.Items.AddRange(New Object() {resources.GetString("CombMainCharacters2.Items"), resources.GetString("CombMainCharacters2.Items1"), resources.GetString("CombMainCharacters2.Items2"), resources.GetString("CombMainCharacters2.Items3"), resources.GetString("CombMainCharacters2.Items4"), resources.GetString("CombMainCharacters2.Items5")})
        Me.CombMainCharacters2.Name = "CombMainCharacters2"
        Me.ToolTip1.SetToolTip(Me.CombMainCharacters2, resources.GetString("CombMainCharacters2.ToolTip"))
        '
        'ComboMainLines2
        '
        resources.ApplyResources(Me.ComboMainLines2, "ComboMainLines2")
        Me.ComboMainLines2.FormattingEnabled = True
        Me.ComboMainLines2.Items.AddRange(New Object() {resources.GetString("ComboMainLines2.Items"), resources.GetString("ComboMainLines2.Items1"), resources.GetString("ComboMainLines2.Items2"), resources.GetString("ComboMainLines2.Items3")})
        Me.ComboMainLines2.Name = "ComboMainLines2"
        Me.ToolTip1.SetToolTip(Me.ComboMainLines2, resources.GetString("ComboMainLines2.ToolTip"))
        '
        'ChkNumericDisp2
        '
        resources.ApplyResources(Me.ChkNumericDisp2, "ChkNumericDisp2")
        Me.ChkNumericDisp2.Name = "ChkNumericDisp2"
        Me.ToolTip1.SetToolTip(Me.ChkNumericDisp2, resources.GetString("ChkNumericDisp2.ToolTip"))
        Me.ChkNumericDisp2.UseVisualStyleBackColor = True
        '
        'ChkMainDisp2
        '
        resources.ApplyResources(Me.ChkMainDisp2, "ChkMainDisp2")
        Me.ChkMainDisp2.Name = "ChkMainDisp2"
        Me.ToolTip1.SetToolTip(Me.ChkMainDisp2, resources.GetString("ChkMainDisp2.ToolTip"))
        Me.ChkMainDisp2.UseVisualStyleBackColor = True
        '
        'GroupBoxSetDisplay
        '
        resources.ApplyResources(Me.GroupBoxSetDisplay, "GroupBoxSetDisplay")
        Me.GroupBoxSetDisplay.Controls.Add(Me.Label7)
        Me.GroupBoxSetDisplay.Controls.Add(Me.Label8)
        Me.GroupBoxSetDisplay.Controls.Add(Me.ButtonSetDisplay)
        Me.GroupBoxSetDisplay.Controls.Add(Me.TextBoxNewAddrDisp)
        Me.GroupBoxSetDisplay.Controls.Add(Me.TextBoxOldAddrDisp)
        Me.GroupBoxSetDisplay.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxSetDisplay.Name = "GroupBoxSetDisplay"
        Me.GroupBoxSetDisplay.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBoxSetDisplay, resources.GetString("GroupBoxSetDisplay.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'ButtonSetDisplay
        '
        resources.ApplyResources(Me.ButtonSetDisplay, "ButtonSetDisplay")
        Me.ButtonSetDisplay.Name = "ButtonSetDisplay"
        Me.ToolTip1.SetToolTip(Me.ButtonSetDisplay, resources.GetString("ButtonSetDisplay.ToolTip"))
        Me.ButtonSetDisplay.UseVisualStyleBackColor = True
        '
        'TextBoxNewAddrDisp
        '
        resources.ApplyResources(Me.TextBoxNewAddrDisp, "TextBoxNewAddrDisp")
        Me.TextBoxNewAddrDisp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNewAddrDisp.Name = "TextBoxNewAddrDisp"
        Me.ToolTip1.SetToolTip(Me.TextBoxNewAddrDisp, resources.GetString("TextBoxNewAddrDisp.ToolTip"))
        '
        'TextBoxOldAddrDisp
        '
        resources.ApplyResources(Me.TextBoxOldAddrDisp, "TextBoxOldAddrDisp")
        Me.TextBoxOldAddrDisp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOldAddrDisp.Name = "TextBoxOldAddrDisp"
        Me.ToolTip1.SetToolTip(Me.TextBoxOldAddrDisp, resources.GetString("TextBoxOldAddrDisp.ToolTip"))
        '
        'GroupBoxMainDisplay1
        '
        resources.ApplyResources(Me.GroupBoxMainDisplay1, "GroupBoxMainDisplay1")
        Me.GroupBoxMainDisplay1.Controls.Add(Me.CombMainCharacters1)
        Me.GroupBoxMainDisplay1.Controls.Add(Me.ComboMainLines1)
        Me.GroupBoxMainDisplay1.Controls.Add(Me.ChkNumericDisp1)
        Me.GroupBoxMainDisplay1.Controls.Add(Me.ChkMainDisp1)
        Me.GroupBoxMainDisplay1.Name = "GroupBoxMainDisplay1"
        Me.GroupBoxMainDisplay1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBoxMainDisplay1, resources.GetString("GroupBoxMainDisplay1.ToolTip"))
        '
        'CombMainCharacters1
        '
        resources.ApplyResources(Me.CombMainCharacters1, "CombMainCharacters1")
        Me.CombMainCharacters1.FormattingEnabled = True
        Me.CombMainCharacters1.Items.AddRange(New Object() {resources.GetString("CombMainCharacters1.Items"), resources.GetString("CombMainCharacters1.Items1"), resources.GetString("CombMainCharacters1.Items2"), resources.GetString("CombMainCharacters1.Items3"), resources.GetString("CombMainCharacters1.Items4"), resources.GetString("CombMainCharacters1.Items5")})
        Me.CombMainCharacters1.Name = "CombMainCharacters1"
        Me.ToolTip1.SetToolTip(Me.CombMainCharacters1, resources.GetString("CombMainCharacters1.ToolTip"))
        '
        'ComboMainLines1
        '
        resources.ApplyResources(Me.ComboMainLines1, "ComboMainLines1")
        Me.ComboMainLines1.BackColor = System.Drawing.Color.White
        Me.ComboMainLines1.FormattingEnabled = True
        Me.ComboMainLines1.Items.AddRange(New Object() {resources.GetString("ComboMainLines1.Items"), resources.GetString("ComboMainLines1.Items1"), resources.GetString("ComboMainLines1.Items2"), resources.GetString("ComboMainLines1.Items3")})
        Me.ComboMainLines1.Name = "ComboMainLines1"
        Me.ToolTip1.SetToolTip(Me.ComboMainLines1, resources.GetString("ComboMainLines1.ToolTip"))
        '
        'ChkNumericDisp1
        '
        resources.ApplyResources(Me.ChkNumericDisp1, "ChkNumericDisp1")
        Me.ChkNumericDisp1.Name = "ChkNumericDisp1"
        Me.ToolTip1.SetToolTip(Me.ChkNumericDisp1, resources.GetString("ChkNumericDisp1.ToolTip"))
        Me.ChkNumericDisp1.UseVisualStyleBackColor = True
        '
        'ChkMainDisp1
        '
        resources.ApplyResources(Me.ChkMainDisp1, "ChkMainDisp1")
        Me.ChkMainDisp1.Name = "ChkMainDisp1"
        Me.ToolTip1.SetToolTip(Me.ChkMainDisp1, resources.GetString("ChkMainDisp1.ToolTip"))
        Me.ChkMainDisp1.UseVisualStyleBackColor = True
        '
        'GroupBoxDisplays
        '
        resources.ApplyResources(Me.GroupBoxDisplays, "GroupBoxDisplays")
        Me.GroupBoxDisplays.Controls.Add(Me.BtnRefrDispOnline)
        Me.GroupBoxDisplays.Name = "GroupBoxDisplays"
        Me.GroupBoxDisplays.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBoxDisplays, resources.GetString("GroupBoxDisplays.ToolTip"))
        '
        'BtnRefrDispOnline
        '
        resources.ApplyResources(Me.BtnRefrDispOnline, "BtnRefrDispOnline")
        Me.BtnRefrDispOnline.Name = "BtnRefrDispOnline"
        Me.ToolTip1.SetToolTip(Me.BtnRefrDispOnline, resources.GetString("BtnRefrDispOnline.ToolTip"))
        Me.BtnRefrDispOnline.UseVisualStyleBackColor = True
        '
        'Database
        '
        resources.ApplyResources(Me.Database, "Database")
        Me.Database.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Database.Controls.Add(Me.ComboTypeData)
        Me.Database.Controls.Add(Me.Label15)
        Me.Database.Controls.Add(Me.Label14)
        Me.Database.Controls.Add(Me.LabelPrinting)
        Me.Database.Controls.Add(Me.btnPreview)
        Me.Database.Controls.Add(Me.ButtPrint)
        Me.Database.Controls.Add(Me.DateTimePicker2)
        Me.Database.Controls.Add(Me.DateTimePicker1)
        Me.Database.Controls.Add(Me.ButtDbShow)
        Me.Database.Controls.Add(Me.CheckDatabase)
        Me.Database.Controls.Add(Me.PictureBox4)
        Me.Database.Controls.Add(Me.DataGridView1)
        Me.Database.Name = "Database"
        Me.ToolTip1.SetToolTip(Me.Database, resources.GetString("Database.ToolTip"))
        '
        'ComboTypeData
        '
        resources.ApplyResources(Me.ComboTypeData, "ComboTypeData")
        Me.ComboTypeData.FormattingEnabled = True
        Me.ComboTypeData.Items.AddRange(New Object() {resources.GetString("ComboTypeData.Items"), resources.GetString("ComboTypeData.Items1"), resources.GetString("ComboTypeData.Items2")})
        Me.ComboTypeData.Name = "ComboTypeData"
        Me.ToolTip1.SetToolTip(Me.ComboTypeData, resources.GetString("ComboTypeData.ToolTip"))
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'LabelPrinting
        '
        resources.ApplyResources(Me.LabelPrinting, "LabelPrinting")
        Me.LabelPrinting.Name = "LabelPrinting"
        Me.ToolTip1.SetToolTip(Me.LabelPrinting, resources.GetString("LabelPrinting.ToolTip"))
        '
        'btnPreview
        '
        resources.ApplyResources(Me.btnPreview, "btnPreview")
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Tag = "See a sample preview of the printing"
        Me.ToolTip1.SetToolTip(Me.btnPreview, resources.GetString("btnPreview.ToolTip"))
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'ButtPrint
        '
        resources.ApplyResources(Me.ButtPrint, "ButtPrint")
        Me.ButtPrint.Name = "ButtPrint"
        Me.ToolTip1.SetToolTip(Me.ButtPrint, resources.GetString("ButtPrint.ToolTip"))
        Me.ButtPrint.UseVisualStyleBackColor = True
        '
        'DateTimePicker2
        '
        resources.ApplyResources(Me.DateTimePicker2, "DateTimePicker2")
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.ToolTip1.SetToolTip(Me.DateTimePicker2, resources.GetString("DateTimePicker2.ToolTip"))
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.ToolTip1.SetToolTip(Me.DateTimePicker1, resources.GetString("DateTimePicker1.ToolTip"))
        '
        'ButtDbShow
        '
        resources.ApplyResources(Me.ButtDbShow, "ButtDbShow")
        Me.ButtDbShow.Name = "ButtDbShow"
        Me.ToolTip1.SetToolTip(Me.ButtDbShow, resources.GetString("ButtDbShow.ToolTip"))
        Me.ButtDbShow.UseVisualStyleBackColor = True
        '
        'CheckDatabase
        '
        resources.ApplyResources(Me.CheckDatabase, "CheckDatabase")
        Me.CheckDatabase.Name = "CheckDatabase"
        Me.ToolTip1.SetToolTip(Me.CheckDatabase, resources.GetString("CheckDatabase.ToolTip"))
        Me.CheckDatabase.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Image = My.Resources.Resources.database1
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, resources.GetString("PictureBox4.ToolTip"))
        '
        'DataGridView1
        '
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Name = "DataGridView1"
        Me.ToolTip1.SetToolTip(Me.DataGridView1, resources.GetString("DataGridView1.ToolTip"))
        '
        'TabTrafic
        '
        resources.ApplyResources(Me.TabTrafic, "TabTrafic")
        Me.TabTrafic.BackColor = System.Drawing.SystemColors.Control
        Me.TabTrafic.Controls.Add(Me.Expire_lbl)
        Me.TabTrafic.Controls.Add(Me.RegLabel)
        Me.TabTrafic.Controls.Add(Me.BtnAppFolder)
        Me.TabTrafic.Controls.Add(Me.ButClearList)
        Me.TabTrafic.Controls.Add(Me.ListBox1)
        Me.TabTrafic.Name = "TabTrafic"
        Me.ToolTip1.SetToolTip(Me.TabTrafic, resources.GetString("TabTrafic.ToolTip"))
        '
        'Expire_lbl
        '
        resources.ApplyResources(Me.Expire_lbl, "Expire_lbl")
        Me.Expire_lbl.Name = "Expire_lbl"
        Me.ToolTip1.SetToolTip(Me.Expire_lbl, resources.GetString("Expire_lbl.ToolTip"))
        '
        'RegLabel
        '
        resources.ApplyResources(Me.RegLabel, "RegLabel")
        Me.RegLabel.Name = "RegLabel"
        Me.ToolTip1.SetToolTip(Me.RegLabel, resources.GetString("RegLabel.ToolTip"))
        '
        'BtnAppFolder
        '
        resources.ApplyResources(Me.BtnAppFolder, "BtnAppFolder")
        Me.BtnAppFolder.Name = "BtnAppFolder"
        Me.ToolTip1.SetToolTip(Me.BtnAppFolder, resources.GetString("BtnAppFolder.ToolTip"))
        Me.BtnAppFolder.UseVisualStyleBackColor = True
        '
        'ButClearList
        '
        resources.ApplyResources(Me.ButClearList, "ButClearList")
        Me.ButClearList.Name = "ButClearList"
        Me.ToolTip1.SetToolTip(Me.ButClearList, resources.GetString("ButClearList.ToolTip"))
        Me.ButClearList.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Name = "ListBox1"
        Me.ToolTip1.SetToolTip(Me.ListBox1, resources.GetString("ListBox1.ToolTip"))
        '
        'ButtonLogin
        '
        resources.ApplyResources(Me.ButtonLogin, "ButtonLogin")
        Me.ButtonLogin.BackColor = System.Drawing.Color.Cornsilk
        Me.ButtonLogin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonLogin.Name = "ButtonLogin"
        Me.ToolTip1.SetToolTip(Me.ButtonLogin, resources.GetString("ButtonLogin.ToolTip"))
        Me.ButtonLogin.UseVisualStyleBackColor = False
        '
        'TimerOnline
        '
        Me.TimerOnline.Interval = 1000
        '
        'TimerFTDI
        '
        Me.TimerFTDI.Enabled = True
        Me.TimerFTDI.Interval = 250
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        resources.ApplyResources(Me.NotifyIcon1, "NotifyIcon1")
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitQueueTerminalToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolTip1.SetToolTip(Me.ContextMenuStrip1, resources.GetString("ContextMenuStrip1.ToolTip"))
        '
        'ExitQueueTerminalToolStripMenuItem
        '
        resources.ApplyResources(Me.ExitQueueTerminalToolStripMenuItem, "ExitQueueTerminalToolStripMenuItem")
        Me.ExitQueueTerminalToolStripMenuItem.Name = "ExitQueueTerminalToolStripMenuItem"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.OwnerDraw = True
        '
        'ContextOptionDisplay
        '
        resources.ApplyResources(Me.ContextOptionDisplay, "ContextOptionDisplay")
        Me.ContextOptionDisplay.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboDisplay})
        Me.ContextOptionDisplay.Name = "ContextOptionDisplay"
        Me.ToolTip1.SetToolTip(Me.ContextOptionDisplay, resources.GetString("ContextOptionDisplay.ToolTip"))
        '
        'ToolStripComboDisplay
        '
        resources.ApplyResources(Me.ToolStripComboDisplay, "ToolStripComboDisplay")
        Me.ToolStripComboDisplay.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource1"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource2"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource3"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource4"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource5"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource6"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource7"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource8"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource9"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource10"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource11"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource12"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource13"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource14"), resources.GetString("ToolStripComboDisplay.AutoCompleteCustomSource15")})
        Me.ToolStripComboDisplay.Items.AddRange(New Object() {resources.GetString("ToolStripComboDisplay.Items"), resources.GetString("ToolStripComboDisplay.Items1"), resources.GetString("ToolStripComboDisplay.Items2"), resources.GetString("ToolStripComboDisplay.Items3"), resources.GetString("ToolStripComboDisplay.Items4"), resources.GetString("ToolStripComboDisplay.Items5"), resources.GetString("ToolStripComboDisplay.Items6"), resources.GetString("ToolStripComboDisplay.Items7"), resources.GetString("ToolStripComboDisplay.Items8"), resources.GetString("ToolStripComboDisplay.Items9"), resources.GetString("ToolStripComboDisplay.Items10"), resources.GetString("ToolStripComboDisplay.Items11"), resources.GetString("ToolStripComboDisplay.Items12"), resources.GetString("ToolStripComboDisplay.Items13"), resources.GetString("ToolStripComboDisplay.Items14")})
        Me.ToolStripComboDisplay.Name = "ToolStripComboDisplay"
        '
        'radEnglish
        '
        resources.ApplyResources(Me.radEnglish, "radEnglish")
        Me.radEnglish.Checked = True
        Me.radEnglish.Name = "radEnglish"
        Me.radEnglish.TabStop = True
        Me.ToolTip1.SetToolTip(Me.radEnglish, resources.GetString("radEnglish.ToolTip"))
        Me.radEnglish.UseVisualStyleBackColor = True
        '
        'RadGreek
        '
        resources.ApplyResources(Me.RadGreek, "RadGreek")
        Me.RadGreek.Name = "RadGreek"
        Me.ToolTip1.SetToolTip(Me.RadGreek, resources.GetString("RadGreek.ToolTip"))
        Me.RadGreek.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox5.Image = My.Resources.Resources.VB_logo
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, resources.GetString("PictureBox5.ToolTip"))
        '
        'Timer2
        '
        Me.Timer2.Interval = 5000
        '
        'Timer_Exp
        '
        Me.Timer_Exp.Interval = 600000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'FrmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Controls.Add(Me.ButtonLogin)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.RadGreek)
        Me.Controls.Add(Me.radEnglish)
        Me.Controls.Add(Me.MainTab)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmMain"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MainTab.ResumeLayout(False)
        Me.TabQueue.ResumeLayout(False)
        Me.TabQueue.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PicSound, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxFTP.ResumeLayout(False)
        Me.GroupBoxFTP.PerformLayout()
        Me.TCP_Cliend.ResumeLayout(False)
        Me.TCP_Cliend.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupClients.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupServerSettings.ResumeLayout(False)
        CType(Me.LEDOldServer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConsoleSet.ResumeLayout(False)
        Me.GroupConsoles.ResumeLayout(False)
        Me.GroupConsoles.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxConsleSettings.ResumeLayout(False)
        Me.GroupBoxConsleSettings.PerformLayout()
        Me.Dispensers.ResumeLayout(False)
        Me.GroupDispenser1.ResumeLayout(False)
        Me.GroupDispenser1.PerformLayout()
        CType(Me.LedDispenser1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDisplays.ResumeLayout(False)
        Me.TabDisplays.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxMainDisplay2.ResumeLayout(False)
        Me.GroupBoxMainDisplay2.PerformLayout()
        Me.GroupBoxSetDisplay.ResumeLayout(False)
        Me.GroupBoxSetDisplay.PerformLayout()
        Me.GroupBoxMainDisplay1.ResumeLayout(False)
        Me.GroupBoxMainDisplay1.PerformLayout()
        Me.GroupBoxDisplays.ResumeLayout(False)
        Me.Database.ResumeLayout(False)
        Me.Database.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTrafic.ResumeLayout(False)
        Me.TabTrafic.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextOptionDisplay.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
