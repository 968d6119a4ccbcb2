Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MainLog = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GoKonfig = New System.Windows.Forms.Button()
        Me.ExitBut = New System.Windows.Forms.Button()
        Me.MinButt = New System.Windows.Forms.Button()
        Me.PLabel1 = New System.Windows.Forms.Label()
        Me.PWTB = New System.Windows.Forms.TextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.RHeader = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SysStatus = New System.Windows.Forms.Label()
        Me.SynchTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CLRview = New System.Windows.Forms.Button()
        Me.CheckLabel = New System.Windows.Forms.Label()
        Me.ErrorLog = New System.Windows.Forms.ListBox()
        Me.ErrorButton = New System.Windows.Forms.Button()
        Me.DirectorySearcher1 = New System.DirectoryServices.DirectorySearcher()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MyHelp = New System.Windows.Forms.Button()
        Me.Last20 = New System.Windows.Forms.Button()
        Me.PCont = New System.Windows.Forms.Panel()
        Me.AccCNT = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CDRlamp = New System.Windows.Forms.Label()
        Me.PCAPlamp = New System.Windows.Forms.Label()
        Me.MALRM = New System.Windows.Forms.Button()
        Me.Fensterbreite = New System.Windows.Forms.Button()
        Me.Disklamp = New System.Windows.Forms.Label()
        Me.Backuplamp = New System.Windows.Forms.Label()
        Me.SWlamp = New System.Windows.Forms.Label()
        Me.Setuplamp = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RecCNT = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Mlabel = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Vorsicht = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MAlabel = New System.Windows.Forms.Label()
        Me.MOFF = New System.Windows.Forms.Button()
        Me.reclin = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TotRec = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.RECSTD = New System.Windows.Forms.TextBox()
        Me.RECTCR = New System.Windows.Forms.TextBox()
        Me.RecLastMaster = New System.Windows.Forms.Label()
        Me.LedAppLInk = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.AppReset = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LicUsed = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Licalarm = New System.Windows.Forms.PictureBox()
        Me.ShowLic = New System.Windows.Forms.Button()
        Me.mp3Led = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.EnLed = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.VersionLab = New System.Windows.Forms.Label()
        Me.PBXlink = New System.Windows.Forms.Label()
        Me.TraceBut = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LicAGNT = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LicStat = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.FileDetect = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.LedMono = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LedLeft = New System.Windows.Forms.TextBox()
        Me.REDRND = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PlayerServer = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SlaveCombo = New System.Windows.Forms.ComboBox()
        Me.ReadSlave = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PcapConverter = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.NoP2W = New System.Windows.Forms.TextBox()
        Me.SlavesLamp = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Blink = New System.Windows.Forms.Timer(Me.components)
        Me.JobBuffer = New System.Windows.Forms.ListBox()
        Me.LinkCheck = New System.Windows.Forms.Timer(Me.components)
        Me.Arbeitsbuffer = New System.Windows.Forms.ListBox()
        Me.MyprogrB = New System.Windows.Forms.ProgressBar()
        Me.LabConv = New System.Windows.Forms.Label()
        Me.bgw = New System.ComponentModel.BackgroundWorker()
        Me.LedActPBX = New System.Windows.Forms.PictureBox()
        Me.LedStbPBX = New System.Windows.Forms.PictureBox()
        Me.LedActCF = New System.Windows.Forms.PictureBox()
        Me.LedActREP = New System.Windows.Forms.PictureBox()
        Me.LedStbREP = New System.Windows.Forms.PictureBox()
        Me.LedStbCF = New System.Windows.Forms.PictureBox()
        Me.MasterSlave = New System.Windows.Forms.Label()
        Me.UserBuffer = New System.Windows.Forms.Label()
        Me.PasswBuffer = New System.Windows.Forms.Label()
        Me.PathBuffer = New System.Windows.Forms.Label()
        Me.BaseBuffer = New System.Windows.Forms.Label()
        Me.NrPlayer = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PCont.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Vorsicht, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.Licalarm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.LedActPBX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedStbPBX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedActCF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedActREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedStbREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedStbCF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainLog
        '
        Me.MainLog.BackColor = System.Drawing.Color.DimGray
        Me.MainLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainLog.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.MainLog.ForeColor = System.Drawing.Color.White
        Me.MainLog.FormattingEnabled = True
        Me.MainLog.HorizontalScrollbar = True
        Me.MainLog.ItemHeight = 15
        Me.MainLog.Location = New System.Drawing.Point(449, 71)
        Me.MainLog.Name = "MainLog"
        Me.MainLog.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.MainLog.Size = New System.Drawing.Size(343, 197)
        Me.MainLog.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.MainLog, "iQM Server Messages")
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 3.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1133, 37)
        Me.Label6.TabIndex = 197
        '
        'GoKonfig
        '
        Me.GoKonfig.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.GoKonfig.BackgroundImage = CType(resources.GetObject("GoKonfig.BackgroundImage"), System.Drawing.Image)
        Me.GoKonfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GoKonfig.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.GoKonfig.FlatAppearance.BorderSize = 0
        Me.GoKonfig.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.GoKonfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GoKonfig.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GoKonfig.ForeColor = System.Drawing.Color.Transparent
        Me.GoKonfig.Location = New System.Drawing.Point(36, 11)
        Me.GoKonfig.Name = "GoKonfig"
        Me.GoKonfig.Size = New System.Drawing.Size(21, 21)
        Me.GoKonfig.TabIndex = 210
        Me.ToolTip1.SetToolTip(Me.GoKonfig, "open setup")
        Me.GoKonfig.UseVisualStyleBackColor = False
        '
        'ExitBut
        '
        Me.ExitBut.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.ExitBut.BackgroundImage = CType(resources.GetObject("ExitBut.BackgroundImage"), System.Drawing.Image)
        Me.ExitBut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ExitBut.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ExitBut.FlatAppearance.BorderSize = 0
        Me.ExitBut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExitBut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitBut.ForeColor = System.Drawing.Color.White
        Me.ExitBut.Location = New System.Drawing.Point(90, 9)
        Me.ExitBut.Name = "ExitBut"
        Me.ExitBut.Size = New System.Drawing.Size(21, 21)
        Me.ExitBut.TabIndex = 211
        Me.ToolTip1.SetToolTip(Me.ExitBut, "Exit (Stop) Voice Recorder")
        Me.ExitBut.UseVisualStyleBackColor = False
        '
        'MinButt
        '
        Me.MinButt.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.MinButt.BackgroundImage = CType(resources.GetObject("MinButt.BackgroundImage"), System.Drawing.Image)
        Me.MinButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MinButt.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.MinButt.FlatAppearance.BorderSize = 0
        Me.MinButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MinButt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinButt.ForeColor = System.Drawing.Color.Transparent
        Me.MinButt.Location = New System.Drawing.Point(63, 9)
        Me.MinButt.Name = "MinButt"
        Me.MinButt.Size = New System.Drawing.Size(21, 21)
        Me.MinButt.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.MinButt, "minimize size (taskbar)")
        Me.MinButt.UseVisualStyleBackColor = False
        '
        'PLabel1
        '
        Me.PLabel1.BackColor = System.Drawing.Color.Transparent
        Me.PLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PLabel1.ForeColor = System.Drawing.Color.White
        Me.PLabel1.Location = New System.Drawing.Point(171, 45)
        Me.PLabel1.Name = "PLabel1"
        Me.PLabel1.Size = New System.Drawing.Size(57, 17)
        Me.PLabel1.TabIndex = 214
        Me.PLabel1.Text = "Password"
        Me.PLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.PLabel1, "enter setup password")
        Me.PLabel1.Visible = False
        '
        'PWTB
        '
        Me.PWTB.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.PWTB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PWTB.ForeColor = System.Drawing.Color.Black
        Me.PWTB.Location = New System.Drawing.Point(223, 45)
        Me.PWTB.Name = "PWTB"
        Me.PWTB.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PWTB.Size = New System.Drawing.Size(53, 20)
        Me.PWTB.TabIndex = 213
        Me.PWTB.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PWTB, "enter setup password")
        Me.PWTB.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Location = New System.Drawing.Point(253, 3)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(118, 33)
        Me.PictureBox5.TabIndex = 215
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Click to display this software version")
        '
        'RHeader
        '
        Me.RHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.RHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RHeader.ForeColor = System.Drawing.Color.White
        Me.RHeader.Location = New System.Drawing.Point(117, 5)
        Me.RHeader.Name = "RHeader"
        Me.RHeader.Size = New System.Drawing.Size(1047, 31)
        Me.RHeader.TabIndex = 216
        Me.RHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.RHeader, "pelvovo Voice Recorder (c) 2014")
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(6, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 19)
        Me.Label9.TabIndex = 221
        Me.Label9.Text = "System"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "System messages (status)")
        '
        'SysStatus
        '
        Me.SysStatus.BackColor = System.Drawing.Color.Transparent
        Me.SysStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SysStatus.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.SysStatus.ForeColor = System.Drawing.Color.White
        Me.SysStatus.Location = New System.Drawing.Point(88, 68)
        Me.SysStatus.Name = "SysStatus"
        Me.SysStatus.Size = New System.Drawing.Size(329, 19)
        Me.SysStatus.TabIndex = 222
        Me.SysStatus.Text = "Loading setup"
        Me.SysStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.SysStatus, "System messages (status)")
        '
        'SynchTimer
        '
        Me.SynchTimer.Interval = 5000
        '
        'CLRview
        '
        Me.CLRview.BackColor = System.Drawing.Color.DimGray
        Me.CLRview.BackgroundImage = CType(resources.GetObject("CLRview.BackgroundImage"), System.Drawing.Image)
        Me.CLRview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CLRview.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.CLRview.FlatAppearance.BorderSize = 0
        Me.CLRview.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.CLRview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CLRview.ForeColor = System.Drawing.Color.Transparent
        Me.CLRview.Location = New System.Drawing.Point(449, 44)
        Me.CLRview.Name = "CLRview"
        Me.CLRview.Size = New System.Drawing.Size(52, 21)
        Me.CLRview.TabIndex = 224
        Me.CLRview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.CLRview, "Clear the Status panel (has no influence on the eventual activated operational lo" &
        "gfile)")
        Me.CLRview.UseVisualStyleBackColor = False
        '
        'CheckLabel
        '
        Me.CheckLabel.BackColor = System.Drawing.Color.Transparent
        Me.CheckLabel.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.CheckLabel.ForeColor = System.Drawing.Color.White
        Me.CheckLabel.Location = New System.Drawing.Point(6, 43)
        Me.CheckLabel.Name = "CheckLabel"
        Me.CheckLabel.Size = New System.Drawing.Size(79, 19)
        Me.CheckLabel.TabIndex = 226
        Me.CheckLabel.Text = "Heartbeat"
        Me.CheckLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.CheckLabel, "Attempts reading recorded files and reporting")
        '
        'ErrorLog
        '
        Me.ErrorLog.BackColor = System.Drawing.Color.DimGray
        Me.ErrorLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ErrorLog.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.ErrorLog.ForeColor = System.Drawing.Color.White
        Me.ErrorLog.FormattingEnabled = True
        Me.ErrorLog.HorizontalScrollbar = True
        Me.ErrorLog.ItemHeight = 15
        Me.ErrorLog.Location = New System.Drawing.Point(798, 71)
        Me.ErrorLog.Name = "ErrorLog"
        Me.ErrorLog.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ErrorLog.Size = New System.Drawing.Size(325, 197)
        Me.ErrorLog.TabIndex = 227
        Me.ToolTip1.SetToolTip(Me.ErrorLog, "Syslog")
        '
        'ErrorButton
        '
        Me.ErrorButton.BackColor = System.Drawing.Color.DimGray
        Me.ErrorButton.BackgroundImage = CType(resources.GetObject("ErrorButton.BackgroundImage"), System.Drawing.Image)
        Me.ErrorButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ErrorButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ErrorButton.FlatAppearance.BorderSize = 0
        Me.ErrorButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.ErrorButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorButton.ForeColor = System.Drawing.Color.Transparent
        Me.ErrorButton.Location = New System.Drawing.Point(798, 44)
        Me.ErrorButton.Name = "ErrorButton"
        Me.ErrorButton.Size = New System.Drawing.Size(52, 21)
        Me.ErrorButton.TabIndex = 230
        Me.ErrorButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ErrorButton, "Clear the Errorlog panel (has no influence on syslog file)")
        Me.ErrorButton.UseVisualStyleBackColor = False
        '
        'DirectorySearcher1
        '
        Me.DirectorySearcher1.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'MyHelp
        '
        Me.MyHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.MyHelp.BackgroundImage = CType(resources.GetObject("MyHelp.BackgroundImage"), System.Drawing.Image)
        Me.MyHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MyHelp.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.MyHelp.FlatAppearance.BorderSize = 0
        Me.MyHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.MyHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MyHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MyHelp.ForeColor = System.Drawing.Color.Transparent
        Me.MyHelp.Location = New System.Drawing.Point(9, 9)
        Me.MyHelp.Name = "MyHelp"
        Me.MyHelp.Size = New System.Drawing.Size(21, 21)
        Me.MyHelp.TabIndex = 267
        Me.ToolTip1.SetToolTip(Me.MyHelp, "Online help")
        Me.MyHelp.UseVisualStyleBackColor = False
        '
        'Last20
        '
        Me.Last20.BackColor = System.Drawing.Color.DimGray
        Me.Last20.BackgroundImage = CType(resources.GetObject("Last20.BackgroundImage"), System.Drawing.Image)
        Me.Last20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Last20.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Last20.FlatAppearance.BorderSize = 0
        Me.Last20.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Last20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Last20.ForeColor = System.Drawing.Color.Transparent
        Me.Last20.Location = New System.Drawing.Point(856, 44)
        Me.Last20.Name = "Last20"
        Me.Last20.Size = New System.Drawing.Size(52, 21)
        Me.Last20.TabIndex = 290
        Me.Last20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Last20, "Shows the last 30 Syslog messages")
        Me.Last20.UseVisualStyleBackColor = False
        '
        'PCont
        '
        Me.PCont.BackColor = System.Drawing.Color.Gray
        Me.PCont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PCont.Controls.Add(Me.AccCNT)
        Me.PCont.Controls.Add(Me.Label8)
        Me.PCont.Location = New System.Drawing.Point(88, 43)
        Me.PCont.Name = "PCont"
        Me.PCont.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.PCont.Size = New System.Drawing.Size(42, 21)
        Me.PCont.TabIndex = 292
        Me.ToolTip1.SetToolTip(Me.PCont, "Attempts reading recorded files and reporting")
        '
        'AccCNT
        '
        Me.AccCNT.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.AccCNT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.AccCNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AccCNT.ForeColor = System.Drawing.Color.White
        Me.AccCNT.Location = New System.Drawing.Point(2, 2)
        Me.AccCNT.Name = "AccCNT"
        Me.AccCNT.ReadOnly = True
        Me.AccCNT.Size = New System.Drawing.Size(36, 15)
        Me.AccCNT.TabIndex = 27
        Me.AccCNT.TabStop = False
        Me.AccCNT.Text = "0000"
        Me.AccCNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.AccCNT, "Attempts reading recorded files and reporting")
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(3, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(10, 21)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "-"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CDRlamp
        '
        Me.CDRlamp.BackColor = System.Drawing.Color.Red
        Me.CDRlamp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CDRlamp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CDRlamp.ForeColor = System.Drawing.Color.Black
        Me.CDRlamp.Location = New System.Drawing.Point(288, 106)
        Me.CDRlamp.Name = "CDRlamp"
        Me.CDRlamp.Size = New System.Drawing.Size(34, 25)
        Me.CDRlamp.TabIndex = 293
        Me.CDRlamp.Text = "REP"
        Me.CDRlamp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CDRlamp, "Indicates that the Reporting is reachable")
        '
        'PCAPlamp
        '
        Me.PCAPlamp.BackColor = System.Drawing.Color.Red
        Me.PCAPlamp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PCAPlamp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCAPlamp.ForeColor = System.Drawing.Color.Black
        Me.PCAPlamp.Location = New System.Drawing.Point(288, 134)
        Me.PCAPlamp.Name = "PCAPlamp"
        Me.PCAPlamp.Size = New System.Drawing.Size(34, 25)
        Me.PCAPlamp.TabIndex = 294
        Me.PCAPlamp.Text = "CF"
        Me.PCAPlamp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.PCAPlamp, "Indicates that the Pcap directory is reachable")
        '
        'MALRM
        '
        Me.MALRM.BackColor = System.Drawing.Color.Gray
        Me.MALRM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MALRM.ForeColor = System.Drawing.Color.Black
        Me.MALRM.Location = New System.Drawing.Point(88, 106)
        Me.MALRM.Name = "MALRM"
        Me.MALRM.Size = New System.Drawing.Size(60, 24)
        Me.MALRM.TabIndex = 297
        Me.MALRM.Text = "RESET"
        Me.ToolTip1.SetToolTip(Me.MALRM, "reset/arm/disarm masteralarm ")
        Me.MALRM.UseVisualStyleBackColor = False
        '
        'Fensterbreite
        '
        Me.Fensterbreite.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.Fensterbreite.BackgroundImage = CType(resources.GetObject("Fensterbreite.BackgroundImage"), System.Drawing.Image)
        Me.Fensterbreite.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Fensterbreite.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Fensterbreite.FlatAppearance.BorderSize = 0
        Me.Fensterbreite.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Fensterbreite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Fensterbreite.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Fensterbreite.ForeColor = System.Drawing.Color.Transparent
        Me.Fensterbreite.Location = New System.Drawing.Point(377, 12)
        Me.Fensterbreite.Name = "Fensterbreite"
        Me.Fensterbreite.Size = New System.Drawing.Size(45, 13)
        Me.Fensterbreite.TabIndex = 298
        Me.Fensterbreite.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Fensterbreite, "open/close Log view")
        Me.Fensterbreite.UseMnemonic = False
        Me.Fensterbreite.UseVisualStyleBackColor = False
        '
        'Disklamp
        '
        Me.Disklamp.BackColor = System.Drawing.Color.Red
        Me.Disklamp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Disklamp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disklamp.ForeColor = System.Drawing.Color.Black
        Me.Disklamp.Location = New System.Drawing.Point(160, 106)
        Me.Disklamp.Name = "Disklamp"
        Me.Disklamp.Size = New System.Drawing.Size(58, 25)
        Me.Disklamp.TabIndex = 300
        Me.Disklamp.Text = "DISK"
        Me.Disklamp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Disklamp, "Indicates that the storage path is reachable")
        '
        'Backuplamp
        '
        Me.Backuplamp.BackColor = System.Drawing.Color.Red
        Me.Backuplamp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Backuplamp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Backuplamp.ForeColor = System.Drawing.Color.Black
        Me.Backuplamp.Location = New System.Drawing.Point(160, 134)
        Me.Backuplamp.Name = "Backuplamp"
        Me.Backuplamp.Size = New System.Drawing.Size(58, 25)
        Me.Backuplamp.TabIndex = 301
        Me.Backuplamp.Text = "BACKUP"
        Me.Backuplamp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Backuplamp, "Indicates that the backup path is reachable")
        '
        'SWlamp
        '
        Me.SWlamp.BackColor = System.Drawing.Color.Red
        Me.SWlamp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SWlamp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SWlamp.ForeColor = System.Drawing.Color.Black
        Me.SWlamp.Location = New System.Drawing.Point(224, 134)
        Me.SWlamp.Name = "SWlamp"
        Me.SWlamp.Size = New System.Drawing.Size(58, 25)
        Me.SWlamp.TabIndex = 302
        Me.SWlamp.Text = "PROGR"
        Me.SWlamp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.SWlamp, "Indicates that no software error is detectet")
        '
        'Setuplamp
        '
        Me.Setuplamp.BackColor = System.Drawing.Color.Red
        Me.Setuplamp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Setuplamp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Setuplamp.ForeColor = System.Drawing.Color.Black
        Me.Setuplamp.Location = New System.Drawing.Point(224, 106)
        Me.Setuplamp.Name = "Setuplamp"
        Me.Setuplamp.Size = New System.Drawing.Size(58, 25)
        Me.Setuplamp.TabIndex = 303
        Me.Setuplamp.Text = "SETUP"
        Me.Setuplamp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Setuplamp, "Indicates that the setup seems complete")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.RecCNT)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Location = New System.Drawing.Point(9, 239)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel1.Size = New System.Drawing.Size(42, 21)
        Me.Panel1.TabIndex = 293
        Me.ToolTip1.SetToolTip(Me.Panel1, "put the agent offline for the seconds indicated in the setup")
        '
        'RecCNT
        '
        Me.RecCNT.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.RecCNT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RecCNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecCNT.ForeColor = System.Drawing.Color.White
        Me.RecCNT.Location = New System.Drawing.Point(2, 2)
        Me.RecCNT.Name = "RecCNT"
        Me.RecCNT.ReadOnly = True
        Me.RecCNT.Size = New System.Drawing.Size(36, 15)
        Me.RecCNT.TabIndex = 27
        Me.RecCNT.TabStop = False
        Me.RecCNT.Text = "000"
        Me.RecCNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.RecCNT, "Incidates the detected number of busy Agents")
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(3, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(10, 21)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "-"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Mlabel
        '
        Me.Mlabel.BackColor = System.Drawing.Color.Transparent
        Me.Mlabel.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mlabel.ForeColor = System.Drawing.Color.White
        Me.Mlabel.Location = New System.Drawing.Point(446, 578)
        Me.Mlabel.Name = "Mlabel"
        Me.Mlabel.Size = New System.Drawing.Size(123, 23)
        Me.Mlabel.TabIndex = 299
        Me.Mlabel.Text = "Last Master Alarm"
        Me.Mlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Mlabel, "Shows Last Master Alarm")
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(57, 239)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 19)
        Me.Label10.TabIndex = 304
        Me.Label10.Text = "Agent calling"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label10, "Incidates the detected number of busy Agents")
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ListView1.BackgroundImage = CType(resources.GetObject("ListView1.BackgroundImage"), System.Drawing.Image)
        Me.ListView1.BackgroundImageTiled = True
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.ForeColor = System.Drawing.Color.White
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ListView1.Location = New System.Drawing.Point(9, 285)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1114, 283)
        Me.ListView1.TabIndex = 305
        Me.ToolTip1.SetToolTip(Me.ListView1, "Shows the files in recording, date and time indicate the beginning of the recordi" &
        "ng (the creation time of the file).")
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(154, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(263, 62)
        Me.Label3.TabIndex = 306
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Alarm indicator")
        '
        'Vorsicht
        '
        Me.Vorsicht.BackColor = System.Drawing.Color.White
        Me.Vorsicht.BackgroundImage = CType(resources.GetObject("Vorsicht.BackgroundImage"), System.Drawing.Image)
        Me.Vorsicht.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Vorsicht.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Vorsicht.Location = New System.Drawing.Point(396, 69)
        Me.Vorsicht.Name = "Vorsicht"
        Me.Vorsicht.Size = New System.Drawing.Size(21, 19)
        Me.Vorsicht.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Vorsicht.TabIndex = 308
        Me.Vorsicht.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Vorsicht, "Error detected - click to cancel")
        Me.Vorsicht.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(9, 101)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 62)
        Me.Label1.TabIndex = 309
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Alarm indicator")
        '
        'MAlabel
        '
        Me.MAlabel.BackColor = System.Drawing.Color.Gray
        Me.MAlabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MAlabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MAlabel.ForeColor = System.Drawing.Color.Black
        Me.MAlabel.Location = New System.Drawing.Point(14, 106)
        Me.MAlabel.Name = "MAlabel"
        Me.MAlabel.Size = New System.Drawing.Size(71, 52)
        Me.MAlabel.TabIndex = 310
        Me.MAlabel.Text = "MASTER ALARM"
        Me.MAlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.MAlabel, "Master Alert")
        '
        'MOFF
        '
        Me.MOFF.BackColor = System.Drawing.Color.Gray
        Me.MOFF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MOFF.ForeColor = System.Drawing.Color.Black
        Me.MOFF.Location = New System.Drawing.Point(88, 134)
        Me.MOFF.Name = "MOFF"
        Me.MOFF.Size = New System.Drawing.Size(60, 24)
        Me.MOFF.TabIndex = 311
        Me.MOFF.Text = "OFF"
        Me.ToolTip1.SetToolTip(Me.MOFF, "Switch Master alert off")
        Me.MOFF.UseVisualStyleBackColor = False
        '
        'reclin
        '
        Me.reclin.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.reclin.BackColor = System.Drawing.Color.Red
        Me.reclin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.reclin.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.reclin.Location = New System.Drawing.Point(287, 171)
        Me.reclin.MaximumSize = New System.Drawing.Size(11, 11)
        Me.reclin.MinimumSize = New System.Drawing.Size(11, 11)
        Me.reclin.Name = "reclin"
        Me.reclin.Size = New System.Drawing.Size(11, 11)
        Me.reclin.TabIndex = 379
        Me.ToolTip1.SetToolTip(Me.reclin, "Link Status to Player (Green=up, Red=Down or Disabled)")
        Me.reclin.WordWrap = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(300, 167)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 19)
        Me.Label2.TabIndex = 380
        Me.Label2.Text = " Link Player"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Link Status to Player (Green=up, Red=Down or Disabled)")
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Gray
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.TotRec)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Location = New System.Drawing.Point(353, 42)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel3.Size = New System.Drawing.Size(64, 21)
        Me.Panel3.TabIndex = 293
        Me.ToolTip1.SetToolTip(Me.Panel3, "put the agent offline for the seconds indicated in the setup")
        '
        'TotRec
        '
        Me.TotRec.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.TotRec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TotRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotRec.ForeColor = System.Drawing.Color.White
        Me.TotRec.Location = New System.Drawing.Point(2, 2)
        Me.TotRec.Name = "TotRec"
        Me.TotRec.ReadOnly = True
        Me.TotRec.Size = New System.Drawing.Size(58, 15)
        Me.TotRec.TabIndex = 27
        Me.TotRec.TabStop = False
        Me.TotRec.Text = "0000000"
        Me.TotRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TotRec, "Number of records stored from beginning")
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(3, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(10, 21)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "-"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(292, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 19)
        Me.Label13.TabIndex = 382
        Me.Label13.Text = "Records"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Number of records stored from beginning")
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(160, 185)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(125, 19)
        Me.Label32.TabIndex = 385
        Me.Label32.Text = "Threat call recording"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label32, "Recorder in Threat Call Recording Mode")
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(160, 167)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(125, 19)
        Me.Label31.TabIndex = 384
        Me.Label31.Text = "Standard recording"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label31, "Recorder in Standard Recording Mode")
        '
        'RECSTD
        '
        Me.RECSTD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RECSTD.BackColor = System.Drawing.Color.Gray
        Me.RECSTD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RECSTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RECSTD.Location = New System.Drawing.Point(143, 171)
        Me.RECSTD.MaximumSize = New System.Drawing.Size(11, 11)
        Me.RECSTD.MinimumSize = New System.Drawing.Size(11, 11)
        Me.RECSTD.Name = "RECSTD"
        Me.RECSTD.Size = New System.Drawing.Size(11, 11)
        Me.RECSTD.TabIndex = 387
        Me.ToolTip1.SetToolTip(Me.RECSTD, "Recorder in Standard Recording Mode")
        Me.RECSTD.WordWrap = False
        '
        'RECTCR
        '
        Me.RECTCR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RECTCR.BackColor = System.Drawing.Color.Gray
        Me.RECTCR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RECTCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RECTCR.Location = New System.Drawing.Point(143, 188)
        Me.RECTCR.MaximumSize = New System.Drawing.Size(11, 11)
        Me.RECTCR.MinimumSize = New System.Drawing.Size(11, 11)
        Me.RECTCR.Name = "RECTCR"
        Me.RECTCR.Size = New System.Drawing.Size(11, 11)
        Me.RECTCR.TabIndex = 386
        Me.ToolTip1.SetToolTip(Me.RECTCR, "Recorder in Threat Call Recording Mode")
        Me.RECTCR.WordWrap = False
        '
        'RecLastMaster
        '
        Me.RecLastMaster.BackColor = System.Drawing.Color.Transparent
        Me.RecLastMaster.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RecLastMaster.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecLastMaster.ForeColor = System.Drawing.Color.White
        Me.RecLastMaster.Location = New System.Drawing.Point(562, 578)
        Me.RecLastMaster.Name = "RecLastMaster"
        Me.RecLastMaster.Size = New System.Drawing.Size(561, 23)
        Me.RecLastMaster.TabIndex = 389
        Me.RecLastMaster.Text = "-"
        Me.RecLastMaster.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.RecLastMaster, "Shows Last Master Alarm")
        '
        'LedAppLInk
        '
        Me.LedAppLInk.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LedAppLInk.BackColor = System.Drawing.Color.Gray
        Me.LedAppLInk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedAppLInk.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LedAppLInk.Location = New System.Drawing.Point(287, 188)
        Me.LedAppLInk.MaximumSize = New System.Drawing.Size(11, 11)
        Me.LedAppLInk.MinimumSize = New System.Drawing.Size(11, 11)
        Me.LedAppLInk.Name = "LedAppLInk"
        Me.LedAppLInk.Size = New System.Drawing.Size(11, 11)
        Me.LedAppLInk.TabIndex = 392
        Me.ToolTip1.SetToolTip(Me.LedAppLInk, "Status Link to external application (gray=diseabled, red=down, green=up)")
        Me.LedAppLInk.WordWrap = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(304, 185)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 19)
        Me.Label15.TabIndex = 393
        Me.Label15.Text = "Link Applic."
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Status Link to external application")
        '
        'AppReset
        '
        Me.AppReset.BackColor = System.Drawing.Color.Gray
        Me.AppReset.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppReset.ForeColor = System.Drawing.Color.Black
        Me.AppReset.Location = New System.Drawing.Point(378, 186)
        Me.AppReset.Name = "AppReset"
        Me.AppReset.Size = New System.Drawing.Size(39, 19)
        Me.AppReset.TabIndex = 395
        Me.AppReset.Text = "RST"
        Me.AppReset.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.AppReset, "reset link")
        Me.AppReset.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Gray
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.LicUsed)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Location = New System.Drawing.Point(750, 45)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel5.Size = New System.Drawing.Size(42, 21)
        Me.Panel5.TabIndex = 294
        Me.ToolTip1.SetToolTip(Me.Panel5, "Number if license found in the PBX")
        Me.Panel5.Visible = False
        '
        'LicUsed
        '
        Me.LicUsed.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.LicUsed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LicUsed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicUsed.ForeColor = System.Drawing.Color.White
        Me.LicUsed.Location = New System.Drawing.Point(2, 2)
        Me.LicUsed.Name = "LicUsed"
        Me.LicUsed.ReadOnly = True
        Me.LicUsed.Size = New System.Drawing.Size(36, 15)
        Me.LicUsed.TabIndex = 27
        Me.LicUsed.TabStop = False
        Me.LicUsed.Text = "0000"
        Me.LicUsed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.LicUsed, "Number if license found in the PBX")
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(3, 36)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(10, 21)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "-"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Licalarm
        '
        Me.Licalarm.BackColor = System.Drawing.Color.White
        Me.Licalarm.BackgroundImage = CType(resources.GetObject("Licalarm.BackgroundImage"), System.Drawing.Image)
        Me.Licalarm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Licalarm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Licalarm.Location = New System.Drawing.Point(1052, 45)
        Me.Licalarm.Name = "Licalarm"
        Me.Licalarm.Size = New System.Drawing.Size(21, 19)
        Me.Licalarm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Licalarm.TabIndex = 399
        Me.Licalarm.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Licalarm, "WARNING! Number of license exeeded")
        Me.Licalarm.Visible = False
        '
        'ShowLic
        '
        Me.ShowLic.BackColor = System.Drawing.Color.DimGray
        Me.ShowLic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ShowLic.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ShowLic.FlatAppearance.BorderSize = 0
        Me.ShowLic.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.ShowLic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowLic.ForeColor = System.Drawing.Color.Transparent
        Me.ShowLic.Location = New System.Drawing.Point(914, 44)
        Me.ShowLic.Name = "ShowLic"
        Me.ShowLic.Size = New System.Drawing.Size(52, 21)
        Me.ShowLic.TabIndex = 400
        Me.ShowLic.Text = "LIC"
        Me.ToolTip1.SetToolTip(Me.ShowLic, "Shows the actual license situation")
        Me.ShowLic.UseVisualStyleBackColor = False
        '
        'mp3Led
        '
        Me.mp3Led.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mp3Led.BackColor = System.Drawing.Color.Gray
        Me.mp3Led.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mp3Led.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mp3Led.Location = New System.Drawing.Point(9, 171)
        Me.mp3Led.MaximumSize = New System.Drawing.Size(11, 11)
        Me.mp3Led.MinimumSize = New System.Drawing.Size(11, 11)
        Me.mp3Led.Name = "mp3Led"
        Me.mp3Led.Size = New System.Drawing.Size(11, 11)
        Me.mp3Led.TabIndex = 404
        Me.ToolTip1.SetToolTip(Me.mp3Led, "mp3 driver detected - mp3 compression on")
        Me.mp3Led.WordWrap = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(26, 167)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(111, 19)
        Me.Label14.TabIndex = 405
        Me.Label14.Text = "Mp3 audio compr."
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "mp3 driver detected - mp3 compression on")
        '
        'EnLed
        '
        Me.EnLed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EnLed.BackColor = System.Drawing.Color.Gray
        Me.EnLed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnLed.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnLed.Location = New System.Drawing.Point(9, 188)
        Me.EnLed.MaximumSize = New System.Drawing.Size(11, 11)
        Me.EnLed.MinimumSize = New System.Drawing.Size(11, 11)
        Me.EnLed.Name = "EnLed"
        Me.EnLed.Size = New System.Drawing.Size(11, 11)
        Me.EnLed.TabIndex = 406
        Me.ToolTip1.SetToolTip(Me.EnLed, "audio file enconding on")
        Me.EnLed.WordWrap = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(26, 185)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(98, 14)
        Me.Label21.TabIndex = 407
        Me.Label21.Text = "Audio encoding "
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label21, "audio file enconding on")
        '
        'VersionLab
        '
        Me.VersionLab.BackColor = System.Drawing.Color.Transparent
        Me.VersionLab.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Bold)
        Me.VersionLab.ForeColor = System.Drawing.Color.White
        Me.VersionLab.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.VersionLab.Location = New System.Drawing.Point(136, 47)
        Me.VersionLab.Name = "VersionLab"
        Me.VersionLab.Size = New System.Drawing.Size(138, 14)
        Me.VersionLab.TabIndex = 1176
        Me.VersionLab.Text = "-"
        Me.VersionLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.VersionLab, "Version")
        '
        'PBXlink
        '
        Me.PBXlink.BackColor = System.Drawing.Color.Red
        Me.PBXlink.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBXlink.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBXlink.ForeColor = System.Drawing.Color.Black
        Me.PBXlink.Location = New System.Drawing.Point(352, 106)
        Me.PBXlink.Name = "PBXlink"
        Me.PBXlink.Size = New System.Drawing.Size(34, 25)
        Me.PBXlink.TabIndex = 1179
        Me.PBXlink.Text = "PBX"
        Me.PBXlink.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.PBXlink, "Link Status to PBX (Green=up, Red=Down or Disabled)")
        '
        'TraceBut
        '
        Me.TraceBut.BackColor = System.Drawing.Color.DimGray
        Me.TraceBut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.TraceBut.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.TraceBut.FlatAppearance.BorderSize = 0
        Me.TraceBut.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.TraceBut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TraceBut.ForeColor = System.Drawing.Color.Transparent
        Me.TraceBut.Location = New System.Drawing.Point(1071, 44)
        Me.TraceBut.Name = "TraceBut"
        Me.TraceBut.Size = New System.Drawing.Size(52, 21)
        Me.TraceBut.TabIndex = 1190
        Me.TraceBut.Text = "TRACE"
        Me.TraceBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.TraceBut, "Clear the Errorlog panel (has no influence on syslog file)")
        Me.TraceBut.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gray
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.LicAGNT)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(1004, 44)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel2.Size = New System.Drawing.Size(42, 21)
        Me.Panel2.TabIndex = 295
        Me.ToolTip1.SetToolTip(Me.Panel2, "Number of used license")
        '
        'LicAGNT
        '
        Me.LicAGNT.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.LicAGNT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LicAGNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicAGNT.ForeColor = System.Drawing.Color.White
        Me.LicAGNT.Location = New System.Drawing.Point(2, 2)
        Me.LicAGNT.Name = "LicAGNT"
        Me.LicAGNT.ReadOnly = True
        Me.LicAGNT.Size = New System.Drawing.Size(36, 15)
        Me.LicAGNT.TabIndex = 27
        Me.LicAGNT.TabStop = False
        Me.LicAGNT.Text = "0000"
        Me.LicAGNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.LicAGNT, "Number of used license")
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(3, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(10, 21)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "-"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(972, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 19)
        Me.Label7.TabIndex = 1191
        Me.Label7.Text = "used"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "Number of used license")
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(711, 46)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 19)
        Me.Label16.TabIndex = 1192
        Me.Label16.Text = "found"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label16, "Number if license found in the PBX")
        Me.Label16.Visible = False
        '
        'LicStat
        '
        Me.LicStat.BackColor = System.Drawing.Color.Red
        Me.LicStat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LicStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicStat.ForeColor = System.Drawing.Color.Black
        Me.LicStat.Location = New System.Drawing.Point(352, 134)
        Me.LicStat.Name = "LicStat"
        Me.LicStat.Size = New System.Drawing.Size(34, 25)
        Me.LicStat.TabIndex = 1193
        Me.LicStat.Text = "LIC"
        Me.LicStat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.LicStat, "License Status")
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Gray
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.FileDetect)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Location = New System.Drawing.Point(160, 239)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel6.Size = New System.Drawing.Size(42, 21)
        Me.Panel6.TabIndex = 294
        Me.ToolTip1.SetToolTip(Me.Panel6, "put the agent offline for the seconds indicated in the setup")
        '
        'FileDetect
        '
        Me.FileDetect.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.FileDetect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FileDetect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileDetect.ForeColor = System.Drawing.Color.White
        Me.FileDetect.Location = New System.Drawing.Point(2, 2)
        Me.FileDetect.Name = "FileDetect"
        Me.FileDetect.ReadOnly = True
        Me.FileDetect.Size = New System.Drawing.Size(36, 15)
        Me.FileDetect.TabIndex = 27
        Me.FileDetect.TabStop = False
        Me.FileDetect.Text = "0000"
        Me.FileDetect.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.FileDetect, "Incidates the detected number of files to work on")
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(3, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(10, 21)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "-"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(208, 239)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(91, 19)
        Me.Label17.TabIndex = 1194
        Me.Label17.Text = "Files found"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label17, "Incidates the detected number of Voice Files")
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(26, 202)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(111, 14)
        Me.Label20.TabIndex = 1195
        Me.Label20.Text = "Mono conversion"
        Me.ToolTip1.SetToolTip(Me.Label20, "recordings are converted from stereo to mono")
        '
        'LedMono
        '
        Me.LedMono.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LedMono.BackColor = System.Drawing.Color.Gray
        Me.LedMono.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedMono.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LedMono.Location = New System.Drawing.Point(9, 205)
        Me.LedMono.MaximumSize = New System.Drawing.Size(11, 11)
        Me.LedMono.MinimumSize = New System.Drawing.Size(11, 11)
        Me.LedMono.Name = "LedMono"
        Me.LedMono.Size = New System.Drawing.Size(11, 11)
        Me.LedMono.TabIndex = 1196
        Me.ToolTip1.SetToolTip(Me.LedMono, "recordings are converted from stereo to mono")
        Me.LedMono.WordWrap = False
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(26, 220)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(111, 14)
        Me.Label22.TabIndex = 1197
        Me.Label22.Text = "No external audio"
        Me.ToolTip1.SetToolTip(Me.Label22, "Only the voice from the internal Agent is recorded, not the one from the external" &
        " caller")
        '
        'LedLeft
        '
        Me.LedLeft.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LedLeft.BackColor = System.Drawing.Color.Gray
        Me.LedLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LedLeft.Location = New System.Drawing.Point(9, 222)
        Me.LedLeft.MaximumSize = New System.Drawing.Size(11, 11)
        Me.LedLeft.MinimumSize = New System.Drawing.Size(11, 11)
        Me.LedLeft.Name = "LedLeft"
        Me.LedLeft.Size = New System.Drawing.Size(11, 11)
        Me.LedLeft.TabIndex = 1198
        Me.ToolTip1.SetToolTip(Me.LedLeft, "Only the voice from the internal Agent is recorded, not the one from the external" &
        " caller")
        Me.LedLeft.WordWrap = False
        '
        'REDRND
        '
        Me.REDRND.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.REDRND.BackColor = System.Drawing.Color.Gray
        Me.REDRND.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.REDRND.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.REDRND.Location = New System.Drawing.Point(143, 205)
        Me.REDRND.MaximumSize = New System.Drawing.Size(11, 11)
        Me.REDRND.MinimumSize = New System.Drawing.Size(11, 11)
        Me.REDRND.Name = "REDRND"
        Me.REDRND.Size = New System.Drawing.Size(11, 11)
        Me.REDRND.TabIndex = 1200
        Me.ToolTip1.SetToolTip(Me.REDRND, "Recorder in Random Recording Mode")
        Me.REDRND.WordWrap = False
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(160, 202)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(125, 19)
        Me.Label23.TabIndex = 1199
        Me.Label23.Text = "Random recording"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label23, "Recorder in Random Recording Mode")
        '
        'PlayerServer
        '
        Me.PlayerServer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlayerServer.BackColor = System.Drawing.Color.Gray
        Me.PlayerServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlayerServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlayerServer.Location = New System.Drawing.Point(287, 205)
        Me.PlayerServer.MaximumSize = New System.Drawing.Size(11, 11)
        Me.PlayerServer.MinimumSize = New System.Drawing.Size(11, 11)
        Me.PlayerServer.Name = "PlayerServer"
        Me.PlayerServer.Size = New System.Drawing.Size(11, 11)
        Me.PlayerServer.TabIndex = 1202
        Me.ToolTip1.SetToolTip(Me.PlayerServer, "This recorder is just working as http fileserver for the player")
        Me.PlayerServer.WordWrap = False
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(304, 202)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(125, 19)
        Me.Label24.TabIndex = 1204
        Me.Label24.Text = "Http Player-Server"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "This recorder is just working as http fileserver for the player")
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(304, 239)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 19)
        Me.Label25.TabIndex = 1210
        Me.Label25.Text = "Slave"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label25, "Slave PBX ")
        '
        'SlaveCombo
        '
        Me.SlaveCombo.BackColor = System.Drawing.Color.DimGray
        Me.SlaveCombo.ForeColor = System.Drawing.Color.White
        Me.SlaveCombo.FormattingEnabled = True
        Me.SlaveCombo.Location = New System.Drawing.Point(288, 260)
        Me.SlaveCombo.Name = "SlaveCombo"
        Me.SlaveCombo.Size = New System.Drawing.Size(129, 21)
        Me.SlaveCombo.TabIndex = 1214
        Me.ToolTip1.SetToolTip(Me.SlaveCombo, "Select Salve")
        Me.SlaveCombo.Visible = False
        '
        'ReadSlave
        '
        Me.ReadSlave.BackColor = System.Drawing.Color.Gray
        Me.ReadSlave.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadSlave.ForeColor = System.Drawing.Color.Black
        Me.ReadSlave.Location = New System.Drawing.Point(378, 239)
        Me.ReadSlave.Name = "ReadSlave"
        Me.ReadSlave.Size = New System.Drawing.Size(39, 19)
        Me.ReadSlave.TabIndex = 1216
        Me.ReadSlave.Text = "Read"
        Me.ReadSlave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.ReadSlave, "Force reading and loading data form the selected Slave")
        Me.ReadSlave.UseVisualStyleBackColor = False
        Me.ReadSlave.Visible = False
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(160, 220)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(104, 19)
        Me.Label26.TabIndex = 1220
        Me.Label26.Text = "Pcap Recording"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label26, "Status Link to external application")
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(304, 220)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 19)
        Me.Label4.TabIndex = 1221
        Me.Label4.Text = "Pcap Converter"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "This recorder is just working as http fileserver for the player")
        '
        'PcapConverter
        '
        Me.PcapConverter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PcapConverter.BackColor = System.Drawing.Color.Gray
        Me.PcapConverter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PcapConverter.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PcapConverter.Location = New System.Drawing.Point(287, 222)
        Me.PcapConverter.MaximumSize = New System.Drawing.Size(11, 11)
        Me.PcapConverter.MinimumSize = New System.Drawing.Size(11, 11)
        Me.PcapConverter.Name = "PcapConverter"
        Me.PcapConverter.Size = New System.Drawing.Size(11, 11)
        Me.PcapConverter.TabIndex = 1222
        Me.ToolTip1.SetToolTip(Me.PcapConverter, "This recorder is just working as http fileserver for the player")
        Me.PcapConverter.WordWrap = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DimGray
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Transparent
        Me.Button1.Location = New System.Drawing.Point(517, 44)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(52, 21)
        Me.Button1.TabIndex = 1223
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button1, "Clear the Status panel (has no influence on the eventual activated operational lo" &
        "gfile)")
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'NoP2W
        '
        Me.NoP2W.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NoP2W.BackColor = System.Drawing.Color.Gray
        Me.NoP2W.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NoP2W.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoP2W.Location = New System.Drawing.Point(143, 222)
        Me.NoP2W.MaximumSize = New System.Drawing.Size(11, 11)
        Me.NoP2W.MinimumSize = New System.Drawing.Size(11, 11)
        Me.NoP2W.Name = "NoP2W"
        Me.NoP2W.Size = New System.Drawing.Size(11, 11)
        Me.NoP2W.TabIndex = 1201
        Me.NoP2W.WordWrap = False
        '
        'SlavesLamp
        '
        Me.SlavesLamp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SlavesLamp.BackColor = System.Drawing.Color.Gray
        Me.SlavesLamp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SlavesLamp.Font = New System.Drawing.Font("Microsoft Sans Serif", 2.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlavesLamp.Location = New System.Drawing.Point(287, 243)
        Me.SlavesLamp.MaximumSize = New System.Drawing.Size(11, 11)
        Me.SlavesLamp.MinimumSize = New System.Drawing.Size(11, 11)
        Me.SlavesLamp.Name = "SlavesLamp"
        Me.SlavesLamp.Size = New System.Drawing.Size(11, 11)
        Me.SlavesLamp.TabIndex = 1203
        Me.SlavesLamp.WordWrap = False
        '
        'Blink
        '
        Me.Blink.Interval = 800
        '
        'JobBuffer
        '
        Me.JobBuffer.FormattingEnabled = True
        Me.JobBuffer.Location = New System.Drawing.Point(458, 215)
        Me.JobBuffer.Name = "JobBuffer"
        Me.JobBuffer.Size = New System.Drawing.Size(108, 43)
        Me.JobBuffer.TabIndex = 383
        Me.JobBuffer.Visible = False
        '
        'LinkCheck
        '
        Me.LinkCheck.Interval = 1100
        '
        'Arbeitsbuffer
        '
        Me.Arbeitsbuffer.FormattingEnabled = True
        Me.Arbeitsbuffer.Location = New System.Drawing.Point(807, 202)
        Me.Arbeitsbuffer.Name = "Arbeitsbuffer"
        Me.Arbeitsbuffer.Size = New System.Drawing.Size(146, 43)
        Me.Arbeitsbuffer.TabIndex = 394
        Me.Arbeitsbuffer.Visible = False
        '
        'MyprogrB
        '
        Me.MyprogrB.ForeColor = System.Drawing.Color.YellowGreen
        Me.MyprogrB.Location = New System.Drawing.Point(143, 578)
        Me.MyprogrB.Name = "MyprogrB"
        Me.MyprogrB.Size = New System.Drawing.Size(274, 20)
        Me.MyprogrB.TabIndex = 402
        Me.MyprogrB.Visible = False
        '
        'LabConv
        '
        Me.LabConv.BackColor = System.Drawing.Color.Transparent
        Me.LabConv.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabConv.ForeColor = System.Drawing.Color.White
        Me.LabConv.Location = New System.Drawing.Point(6, 578)
        Me.LabConv.Name = "LabConv"
        Me.LabConv.Size = New System.Drawing.Size(107, 23)
        Me.LabConv.TabIndex = 403
        Me.LabConv.Text = "Converting.."
        Me.LabConv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabConv.Visible = False
        '
        'LedActPBX
        '
        Me.LedActPBX.BackColor = System.Drawing.Color.Gray
        Me.LedActPBX.BackgroundImage = CType(resources.GetObject("LedActPBX.BackgroundImage"), System.Drawing.Image)
        Me.LedActPBX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LedActPBX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedActPBX.Location = New System.Drawing.Point(388, 106)
        Me.LedActPBX.Name = "LedActPBX"
        Me.LedActPBX.Size = New System.Drawing.Size(23, 13)
        Me.LedActPBX.TabIndex = 1184
        Me.LedActPBX.TabStop = False
        '
        'LedStbPBX
        '
        Me.LedStbPBX.BackColor = System.Drawing.Color.Gray
        Me.LedStbPBX.BackgroundImage = CType(resources.GetObject("LedStbPBX.BackgroundImage"), System.Drawing.Image)
        Me.LedStbPBX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LedStbPBX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedStbPBX.Location = New System.Drawing.Point(388, 118)
        Me.LedStbPBX.Name = "LedStbPBX"
        Me.LedStbPBX.Size = New System.Drawing.Size(23, 13)
        Me.LedStbPBX.TabIndex = 1185
        Me.LedStbPBX.TabStop = False
        '
        'LedActCF
        '
        Me.LedActCF.BackColor = System.Drawing.Color.Gray
        Me.LedActCF.BackgroundImage = CType(resources.GetObject("LedActCF.BackgroundImage"), System.Drawing.Image)
        Me.LedActCF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LedActCF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedActCF.Location = New System.Drawing.Point(324, 134)
        Me.LedActCF.Name = "LedActCF"
        Me.LedActCF.Size = New System.Drawing.Size(23, 13)
        Me.LedActCF.TabIndex = 1186
        Me.LedActCF.TabStop = False
        '
        'LedActREP
        '
        Me.LedActREP.BackColor = System.Drawing.Color.Gray
        Me.LedActREP.BackgroundImage = CType(resources.GetObject("LedActREP.BackgroundImage"), System.Drawing.Image)
        Me.LedActREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LedActREP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedActREP.Location = New System.Drawing.Point(324, 106)
        Me.LedActREP.Name = "LedActREP"
        Me.LedActREP.Size = New System.Drawing.Size(23, 13)
        Me.LedActREP.TabIndex = 1187
        Me.LedActREP.TabStop = False
        '
        'LedStbREP
        '
        Me.LedStbREP.BackColor = System.Drawing.Color.Gray
        Me.LedStbREP.BackgroundImage = CType(resources.GetObject("LedStbREP.BackgroundImage"), System.Drawing.Image)
        Me.LedStbREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LedStbREP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedStbREP.Location = New System.Drawing.Point(324, 118)
        Me.LedStbREP.Name = "LedStbREP"
        Me.LedStbREP.Size = New System.Drawing.Size(23, 13)
        Me.LedStbREP.TabIndex = 1188
        Me.LedStbREP.TabStop = False
        '
        'LedStbCF
        '
        Me.LedStbCF.BackColor = System.Drawing.Color.Gray
        Me.LedStbCF.BackgroundImage = CType(resources.GetObject("LedStbCF.BackgroundImage"), System.Drawing.Image)
        Me.LedStbCF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LedStbCF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LedStbCF.Location = New System.Drawing.Point(324, 146)
        Me.LedStbCF.Name = "LedStbCF"
        Me.LedStbCF.Size = New System.Drawing.Size(23, 13)
        Me.LedStbCF.TabIndex = 1189
        Me.LedStbCF.TabStop = False
        '
        'MasterSlave
        '
        Me.MasterSlave.BackColor = System.Drawing.Color.Transparent
        Me.MasterSlave.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.MasterSlave.ForeColor = System.Drawing.Color.White
        Me.MasterSlave.Location = New System.Drawing.Point(10, 263)
        Me.MasterSlave.Name = "MasterSlave"
        Me.MasterSlave.Size = New System.Drawing.Size(275, 19)
        Me.MasterSlave.TabIndex = 1209
        Me.MasterSlave.Text = "Master"
        Me.MasterSlave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UserBuffer
        '
        Me.UserBuffer.BackColor = System.Drawing.Color.Transparent
        Me.UserBuffer.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.UserBuffer.ForeColor = System.Drawing.Color.White
        Me.UserBuffer.Location = New System.Drawing.Point(455, 101)
        Me.UserBuffer.Name = "UserBuffer"
        Me.UserBuffer.Size = New System.Drawing.Size(293, 19)
        Me.UserBuffer.TabIndex = 1211
        Me.UserBuffer.Text = "UserBuffer"
        Me.UserBuffer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UserBuffer.Visible = False
        '
        'PasswBuffer
        '
        Me.PasswBuffer.BackColor = System.Drawing.Color.Transparent
        Me.PasswBuffer.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.PasswBuffer.ForeColor = System.Drawing.Color.White
        Me.PasswBuffer.Location = New System.Drawing.Point(455, 128)
        Me.PasswBuffer.Name = "PasswBuffer"
        Me.PasswBuffer.Size = New System.Drawing.Size(293, 19)
        Me.PasswBuffer.TabIndex = 1212
        Me.PasswBuffer.Text = "PasswBuffer"
        Me.PasswBuffer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PasswBuffer.Visible = False
        '
        'PathBuffer
        '
        Me.PathBuffer.BackColor = System.Drawing.Color.Transparent
        Me.PathBuffer.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.PathBuffer.ForeColor = System.Drawing.Color.White
        Me.PathBuffer.Location = New System.Drawing.Point(455, 162)
        Me.PathBuffer.Name = "PathBuffer"
        Me.PathBuffer.Size = New System.Drawing.Size(293, 19)
        Me.PathBuffer.TabIndex = 1217
        Me.PathBuffer.Text = "PathBuffer"
        Me.PathBuffer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PathBuffer.Visible = False
        '
        'BaseBuffer
        '
        Me.BaseBuffer.BackColor = System.Drawing.Color.Transparent
        Me.BaseBuffer.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!)
        Me.BaseBuffer.ForeColor = System.Drawing.Color.White
        Me.BaseBuffer.Location = New System.Drawing.Point(455, 185)
        Me.BaseBuffer.Name = "BaseBuffer"
        Me.BaseBuffer.Size = New System.Drawing.Size(293, 19)
        Me.BaseBuffer.TabIndex = 1218
        Me.BaseBuffer.Text = "BaseBuffer"
        Me.BaseBuffer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BaseBuffer.Visible = False
        '
        'NrPlayer
        '
        Me.NrPlayer.BackColor = System.Drawing.Color.Transparent
        Me.NrPlayer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NrPlayer.ForeColor = System.Drawing.Color.White
        Me.NrPlayer.Location = New System.Drawing.Point(378, 170)
        Me.NrPlayer.Name = "NrPlayer"
        Me.NrPlayer.Size = New System.Drawing.Size(39, 12)
        Me.NrPlayer.TabIndex = 1219
        Me.NrPlayer.Text = "0"
        Me.NrPlayer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1135, 613)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PcapConverter)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ReadSlave)
        Me.Controls.Add(Me.AppReset)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.NrPlayer)
        Me.Controls.Add(Me.BaseBuffer)
        Me.Controls.Add(Me.PathBuffer)
        Me.Controls.Add(Me.SlaveCombo)
        Me.Controls.Add(Me.PasswBuffer)
        Me.Controls.Add(Me.UserBuffer)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.MasterSlave)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.SlavesLamp)
        Me.Controls.Add(Me.PlayerServer)
        Me.Controls.Add(Me.NoP2W)
        Me.Controls.Add(Me.REDRND)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.LedLeft)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.LedMono)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Vorsicht)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.LedAppLInk)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.LicStat)
        Me.Controls.Add(Me.Licalarm)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.SysStatus)
        Me.Controls.Add(Me.MinButt)
        Me.Controls.Add(Me.GoKonfig)
        Me.Controls.Add(Me.Fensterbreite)
        Me.Controls.Add(Me.ExitBut)
        Me.Controls.Add(Me.TraceBut)
        Me.Controls.Add(Me.LedStbCF)
        Me.Controls.Add(Me.LedStbREP)
        Me.Controls.Add(Me.LedActREP)
        Me.Controls.Add(Me.LedActCF)
        Me.Controls.Add(Me.LedStbPBX)
        Me.Controls.Add(Me.LedActPBX)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.PBXlink)
        Me.Controls.Add(Me.EnLed)
        Me.Controls.Add(Me.mp3Led)
        Me.Controls.Add(Me.MyprogrB)
        Me.Controls.Add(Me.LabConv)
        Me.Controls.Add(Me.ShowLic)
        Me.Controls.Add(Me.Arbeitsbuffer)
        Me.Controls.Add(Me.RecLastMaster)
        Me.Controls.Add(Me.RECSTD)
        Me.Controls.Add(Me.RECTCR)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.JobBuffer)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.reclin)
        Me.Controls.Add(Me.MOFF)
        Me.Controls.Add(Me.MALRM)
        Me.Controls.Add(Me.MAlabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Mlabel)
        Me.Controls.Add(Me.Setuplamp)
        Me.Controls.Add(Me.SWlamp)
        Me.Controls.Add(Me.Backuplamp)
        Me.Controls.Add(Me.Disklamp)
        Me.Controls.Add(Me.PCAPlamp)
        Me.Controls.Add(Me.CDRlamp)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PCont)
        Me.Controls.Add(Me.Last20)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PWTB)
        Me.Controls.Add(Me.PLabel1)
        Me.Controls.Add(Me.MyHelp)
        Me.Controls.Add(Me.MainLog)
        Me.Controls.Add(Me.ErrorButton)
        Me.Controls.Add(Me.CLRview)
        Me.Controls.Add(Me.ErrorLog)
        Me.Controls.Add(Me.CheckLabel)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.RHeader)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.VersionLab)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Name = "Form1"
        Me.Text = "   pelvovo voice recording"
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PCont.ResumeLayout(False)
        Me.PCont.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Vorsicht, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.Licalarm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.LedActPBX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedStbPBX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedActCF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedActREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedStbREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedStbCF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
