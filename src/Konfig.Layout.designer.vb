Partial Class Konfig
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Konfig))
        Me.ExitNoSave = New System.Windows.Forms.Button()
        Me.ExitSave = New System.Windows.Forms.Button()
        Me.SetupHeader = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.InTask = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CFuser = New System.Windows.Forms.TextBox()
        Me.AutoClear = New System.Windows.Forms.TextBox()
        Me.NWDisk = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SetStorePath = New System.Windows.Forms.Button()
        Me.ResPath = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CFpath = New System.Windows.Forms.TextBox()
        Me.CFpass = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Storepath = New System.Windows.Forms.TextBox()
        Me.Syslog = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.HTTPS = New System.Windows.Forms.CheckBox()
        Me.IPAddr = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PlayerPW = New System.Windows.Forms.TextBox()
        Me.AutoDetect = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.REStorePath = New System.Windows.Forms.TextBox()
        Me.StbyPCAP = New System.Windows.Forms.CheckBox()
        Me.XMLNumber = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.RESTCRPath = New System.Windows.Forms.Label()
        Me.TCRTimeOut = New System.Windows.Forms.TextBox()
        Me.TCRec = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TCRPath = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CDRStorepath = New System.Windows.Forms.TextBox()
        Me.CDRSetStorePath = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Rname = New System.Windows.Forms.TextBox()
        Me.RepHttps = New System.Windows.Forms.CheckBox()
        Me.AlarmNoCDR = New System.Windows.Forms.CheckBox()
        Me.NoSynch = New System.Windows.Forms.CheckBox()
        Me.StbySWAP = New System.Windows.Forms.CheckBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TrunkAccess = New System.Windows.Forms.TextBox()
        Me.StbyRep = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.SwapIO = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.RepUser = New System.Windows.Forms.TextBox()
        Me.RepIPadr = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.RepPath = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.RepPW = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.emailPassword = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.emailServer = New System.Windows.Forms.TextBox()
        Me.emailAccount = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.PBXsoap = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.PBXuser = New System.Windows.Forms.TextBox()
        Me.StbyPBX = New System.Windows.Forms.TextBox()
        Me.PBXip = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.AgentGRP = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.PBXpassw = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.PBXhttps = New System.Windows.Forms.CheckBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.OWNTCP = New System.Windows.Forms.TextBox()
        Me.PlayerPort = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.AppPort = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.AppRadioString = New System.Windows.Forms.RadioButton()
        Me.AppRadioTCP = New System.Windows.Forms.RadioButton()
        Me.AppLstring = New System.Windows.Forms.TextBox()
        Me.AppIPadr = New System.Windows.Forms.TextBox()
        Me.KeepAlive = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.DecKey = New System.Windows.Forms.TextBox()
        Me.NoSmallFiles = New System.Windows.Forms.CheckBox()
        Me.EnFile = New System.Windows.Forms.CheckBox()
        Me.OwnDir = New System.Windows.Forms.CheckBox()
        Me.ConvMono = New System.Windows.Forms.CheckBox()
        Me.ConvLeft = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.mp3Led = New System.Windows.Forms.TextBox()
        Me.NoCDR = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.RDNagn = New System.Windows.Forms.TextBox()
        Me.RDNsys = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.RNDon = New System.Windows.Forms.CheckBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.OldCycle = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.XMLclearF = New System.Windows.Forms.CheckBox()
        Me.XMLext = New System.Windows.Forms.TextBox()
        Me.SoftM = New System.Windows.Forms.CheckBox()
        Me.WorkAsHttp = New System.Windows.Forms.CheckBox()
        Me.SaveStop = New System.Windows.Forms.Button()
        Me.RepRes = New System.Windows.Forms.TextBox()
        Me.Sadd = New System.Windows.Forms.Button()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Suser = New System.Windows.Forms.TextBox()
        Me.SPW = New System.Windows.Forms.TextBox()
        Me.Sipadd = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Sname = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.SPath = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Sfrom = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Sto = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Sinterval = New System.Windows.Forms.TextBox()
        Me.PBXsc = New System.Windows.Forms.CheckBox()
        Me.Sschar = New System.Windows.Forms.CheckBox()
        Me.ShowPW = New System.Windows.Forms.CheckBox()
        Me.Shwpc = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Mark_Records = New System.Windows.Forms.CheckBox()
        Me.SlaveHTTPS = New System.Windows.Forms.CheckBox()
        Me.CTmp3 = New System.Windows.Forms.CheckBox()
        Me.SwapMD = New System.Windows.Forms.CheckBox()
        Me.DelFileNT = New System.Windows.Forms.CheckBox()
        Me.NWDpath = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.NWDpass = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.NWDuser = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.UseStoredLic = New System.Windows.Forms.CheckBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.LicMasterPW = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.LicMasterUser = New System.Windows.Forms.TextBox()
        Me.LicMasterPBX = New System.Windows.Forms.TextBox()
        Me.NativePCAP = New System.Windows.Forms.CheckBox()
        Me.WorkAsConverter = New System.Windows.Forms.CheckBox()
        Me.HTTPpwShow = New System.Windows.Forms.CheckBox()
        Me.HTTPSpw = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.doCPU = New System.Windows.Forms.CheckBox()
        Me.TANtext = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.emailUser = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.emailSMTP = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Check2nd = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Delete_Records = New System.Windows.Forms.CheckBox()
        Me.KeepPCAP = New System.Windows.Forms.CheckBox()
        Me.SwapUser = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.IndTrunk = New System.Windows.Forms.TextBox()
        Me.XMLind = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.NWtest = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.DirectoryEntry1 = New System.DirectoryServices.DirectoryEntry()
        Me.Setup_Help = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Tabcntrl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.RBRight = New System.Windows.Forms.RadioButton()
        Me.RBLeft = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.NWDauto = New System.Windows.Forms.CheckBox()
        Me.NWDstatus = New System.Windows.Forms.Label()
        Me.NWDremove = New System.Windows.Forms.Button()
        Me.NWDConnect = New System.Windows.Forms.Button()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.NWDrives = New System.Windows.Forms.ComboBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.MyIPdet = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Slaves = New System.Windows.Forms.TabPage()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.SlaveView = New System.Windows.Forms.ListView()
        Me.Build = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Tabcntrl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Slaves.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExitNoSave
        '
        Me.ExitNoSave.BackColor = System.Drawing.Color.Transparent
        Me.ExitNoSave.ForeColor = System.Drawing.Color.Black
        Me.ExitNoSave.Location = New System.Drawing.Point(434, 452)
        Me.ExitNoSave.Name = "ExitNoSave"
        Me.ExitNoSave.Size = New System.Drawing.Size(87, 27)
        Me.ExitNoSave.TabIndex = 12
        Me.ExitNoSave.Text = "Exit (no save)"
        Me.ToolTip1.SetToolTip(Me.ExitNoSave, "Exit without saving and return to normal operation")
        Me.ExitNoSave.UseVisualStyleBackColor = False
        '
        'ExitSave
        '
        Me.ExitSave.BackColor = System.Drawing.Color.Transparent
        Me.ExitSave.ForeColor = System.Drawing.Color.Black
        Me.ExitSave.Location = New System.Drawing.Point(527, 452)
        Me.ExitSave.Name = "ExitSave"
        Me.ExitSave.Size = New System.Drawing.Size(87, 27)
        Me.ExitSave.TabIndex = 13
        Me.ExitSave.Text = "Save + Exit"
        Me.ToolTip1.SetToolTip(Me.ExitSave, "Save your setup and return to normal operation")
        Me.ExitSave.UseVisualStyleBackColor = False
        '
        'SetupHeader
        '
        Me.SetupHeader.BackColor = System.Drawing.Color.Silver
        Me.SetupHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetupHeader.ForeColor = System.Drawing.Color.White
        Me.SetupHeader.Location = New System.Drawing.Point(0, 0)
        Me.SetupHeader.Name = "SetupHeader"
        Me.SetupHeader.Size = New System.Drawing.Size(915, 31)
        Me.SetupHeader.TabIndex = 217
        Me.SetupHeader.Text = "Voice Recorder Setup"
        Me.SetupHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InTask
        '
        Me.InTask.AutoSize = True
        Me.InTask.BackColor = System.Drawing.Color.Transparent
        Me.InTask.ForeColor = System.Drawing.Color.Black
        Me.InTask.Location = New System.Drawing.Point(620, 90)
        Me.InTask.Name = "InTask"
        Me.InTask.Size = New System.Drawing.Size(101, 17)
        Me.InTask.TabIndex = 1
        Me.InTask.Text = "Start in Taskbar"
        Me.ToolTip1.SetToolTip(Me.InTask, "If enabled the recorder start minimized in the taskbar")
        Me.InTask.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(233, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 270
        Me.Label13.Text = "month"
        Me.ToolTip1.SetToolTip(Me.Label13, "Automatic clearing of records older then x month (2=min, 99=feature off).  3 = ac" & _
        "tual month + 2 month before. Example: Now= month 5, 3 = month 2 will be deleted")
        '
        'CFuser
        '
        Me.CFuser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CFuser.Location = New System.Drawing.Point(91, 117)
        Me.CFuser.MaxLength = 40
        Me.CFuser.Name = "CFuser"
        Me.CFuser.Size = New System.Drawing.Size(175, 20)
        Me.CFuser.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.CFuser, "User name if necessary for access (example: admin)")
        '
        'AutoClear
        '
        Me.AutoClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoClear.Location = New System.Drawing.Point(210, 25)
        Me.AutoClear.MaxLength = 2
        Me.AutoClear.Name = "AutoClear"
        Me.AutoClear.Size = New System.Drawing.Size(20, 20)
        Me.AutoClear.TabIndex = 19
        Me.AutoClear.Text = "99"
        Me.AutoClear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.AutoClear, "Automatic clearing of records older then x month (2=min, 99=feature off).  3 = ac" & _
        "tual month + 2 month before. Example: Now= month 5, 3 = month 2 will be deleted")
        '
        'NWDisk
        '
        Me.NWDisk.Enabled = False
        Me.NWDisk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NWDisk.Location = New System.Drawing.Point(91, 41)
        Me.NWDisk.MaxLength = 20
        Me.NWDisk.Name = "NWDisk"
        Me.NWDisk.Size = New System.Drawing.Size(62, 20)
        Me.NWDisk.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.NWDisk, "free network drive (for example ""Z:"")")
        Me.NWDisk.Visible = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(145, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 13)
        Me.Label12.TabIndex = 268
        Me.Label12.Text = "Delete after"
        Me.ToolTip1.SetToolTip(Me.Label12, "Automatic clearing of records older then x month (2=min, 99=feature off).  3 = ac" & _
        "tual month + 2 month before. Example: Now= month 5, 3 = month 2 will be deleted)" & _
        "")
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(10, 219)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 20)
        Me.Label3.TabIndex = 252
        Me.Label3.Text = "try to find PCAP files in:"
        Me.ToolTip1.SetToolTip(Me.Label3, "Shows the path where the pcap files are expected ")
        Me.Label3.Visible = False
        '
        'SetStorePath
        '
        Me.SetStorePath.Location = New System.Drawing.Point(14, 23)
        Me.SetStorePath.Name = "SetStorePath"
        Me.SetStorePath.Size = New System.Drawing.Size(31, 22)
        Me.SetStorePath.TabIndex = 17
        Me.SetStorePath.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.SetStorePath, "Set Root Path for storing Audio files")
        Me.SetStorePath.UseVisualStyleBackColor = True
        '
        'ResPath
        '
        Me.ResPath.BackColor = System.Drawing.Color.Transparent
        Me.ResPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResPath.ForeColor = System.Drawing.Color.Black
        Me.ResPath.Location = New System.Drawing.Point(11, 239)
        Me.ResPath.Name = "ResPath"
        Me.ResPath.Size = New System.Drawing.Size(255, 57)
        Me.ResPath.TabIndex = 253
        Me.ToolTip1.SetToolTip(Me.ResPath, "Shows the path where the pcap files are expected/searched")
        Me.ResPath.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(8, 44)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 266
        Me.Label11.Text = "Map NW drive"
        Me.ToolTip1.SetToolTip(Me.Label11, "free network drive (for example ""Z:"")")
        Me.Label11.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 172)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 251
        Me.Label2.Text = "Path PCAP"
        Me.ToolTip1.SetToolTip(Me.Label2, "Path where pcap files are located ")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(8, 146)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 265
        Me.Label8.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label8, "Password if necessary for access (example: ip800)")
        '
        'CFpath
        '
        Me.CFpath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CFpath.Location = New System.Drawing.Point(91, 169)
        Me.CFpath.MaxLength = 100
        Me.CFpath.Name = "CFpath"
        Me.CFpath.Size = New System.Drawing.Size(175, 20)
        Me.CFpath.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.CFpath, "Path where pcap files are located ")
        '
        'CFpass
        '
        Me.CFpass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CFpass.Location = New System.Drawing.Point(91, 143)
        Me.CFpass.MaxLength = 40
        Me.CFpass.Name = "CFpass"
        Me.CFpass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.CFpass.Size = New System.Drawing.Size(175, 20)
        Me.CFpass.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.CFpass, "Password if necessary for access (example: ip800)")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(8, 120)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 263
        Me.Label10.Text = "User"
        Me.ToolTip1.SetToolTip(Me.Label10, "User name if necessary for access (example: admin)")
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(51, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 17)
        Me.Label5.TabIndex = 254
        Me.Label5.Text = "Storage Path"
        Me.ToolTip1.SetToolTip(Me.Label5, "Root Path where Audio files will be stored")
        '
        'Storepath
        '
        Me.Storepath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Storepath.Location = New System.Drawing.Point(14, 51)
        Me.Storepath.MaxLength = 100
        Me.Storepath.Multiline = True
        Me.Storepath.Name = "Storepath"
        Me.Storepath.Size = New System.Drawing.Size(255, 54)
        Me.Storepath.TabIndex = 247
        Me.ToolTip1.SetToolTip(Me.Storepath, "Root Path where Audio files will be stored")
        '
        'Syslog
        '
        Me.Syslog.AutoSize = True
        Me.Syslog.Location = New System.Drawing.Point(620, 116)
        Me.Syslog.Name = "Syslog"
        Me.Syslog.Size = New System.Drawing.Size(54, 17)
        Me.Syslog.TabIndex = 2
        Me.Syslog.Text = "Trace"
        Me.ToolTip1.SetToolTip(Me.Syslog, "If checked all operations will be written in the Logfile  iREC_Sys_Log.txt (just " & _
        "for debug or checking, the log file will become huge!)")
        Me.Syslog.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(8, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 257
        Me.Label4.Text = "IP addr."
        Me.ToolTip1.SetToolTip(Me.Label4, "IP address if recording is done on the CF. IP address diseable network search pat" & _
        "h set!")
        '
        'HTTPS
        '
        Me.HTTPS.AutoSize = True
        Me.HTTPS.Location = New System.Drawing.Point(91, 195)
        Me.HTTPS.Name = "HTTPS"
        Me.HTTPS.Size = New System.Drawing.Size(62, 17)
        Me.HTTPS.TabIndex = 10
        Me.HTTPS.Text = "HTTPS"
        Me.ToolTip1.SetToolTip(Me.HTTPS, "Check if HTTPS access is activated")
        Me.HTTPS.UseVisualStyleBackColor = True
        '
        'IPAddr
        '
        Me.IPAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPAddr.Location = New System.Drawing.Point(91, 68)
        Me.IPAddr.MaxLength = 100
        Me.IPAddr.Name = "IPAddr"
        Me.IPAddr.Size = New System.Drawing.Size(175, 20)
        Me.IPAddr.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.IPAddr, "Only IP adress = CF, Ip adress + ""/"" = Webdav!")
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(10, 61)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 272
        Me.Label18.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label18, "Password for this recorder setup (is the same than the one in the Player setup!)")
        '
        'PlayerPW
        '
        Me.PlayerPW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlayerPW.Location = New System.Drawing.Point(94, 58)
        Me.PlayerPW.MaxLength = 40
        Me.PlayerPW.Name = "PlayerPW"
        Me.PlayerPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PlayerPW.Size = New System.Drawing.Size(175, 20)
        Me.PlayerPW.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.PlayerPW, "Password for this recorder setup (is the same than the one in the Player setup!)")
        '
        'AutoDetect
        '
        Me.AutoDetect.AutoSize = True
        Me.AutoDetect.Enabled = False
        Me.AutoDetect.Location = New System.Drawing.Point(159, 43)
        Me.AutoDetect.Name = "AutoDetect"
        Me.AutoDetect.Size = New System.Drawing.Size(122, 17)
        Me.AutoDetect.TabIndex = 6
        Me.AutoDetect.Text = "Detect automatically"
        Me.ToolTip1.SetToolTip(Me.AutoDetect, "The next free letter after C is automatically detected and assigned in runtime")
        Me.AutoDetect.UseVisualStyleBackColor = True
        Me.AutoDetect.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(71, 462)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(66, 13)
        Me.Label23.TabIndex = 278
        Me.Label23.Text = "Search Path"
        Me.ToolTip1.SetToolTip(Me.Label23, "Indicate the route path where the PCAP records are searched (leave blank in case " & _
        "of CF!)")
        Me.Label23.Visible = False
        '
        'REStorePath
        '
        Me.REStorePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.REStorePath.Location = New System.Drawing.Point(154, 459)
        Me.REStorePath.MaxLength = 100
        Me.REStorePath.Name = "REStorePath"
        Me.REStorePath.Size = New System.Drawing.Size(175, 20)
        Me.REStorePath.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.REStorePath, "Indicate the route path where the PCAP records are searched (leave blank in case " & _
        "of CF!)")
        Me.REStorePath.Visible = False
        '
        'StbyPCAP
        '
        Me.StbyPCAP.AutoSize = True
        Me.StbyPCAP.Location = New System.Drawing.Point(91, 97)
        Me.StbyPCAP.Name = "StbyPCAP"
        Me.StbyPCAP.Size = New System.Drawing.Size(157, 17)
        Me.StbyPCAP.TabIndex = 279
        Me.StbyPCAP.Text = "Follow Standby/Active PBX"
        Me.ToolTip1.SetToolTip(Me.StbyPCAP, "if the PBX address swap to the standby IP address also the CF (webdav) swap. Do n" & _
        "ot activate if an external webDav is used. As stby IP address the PBX stby addre" & _
        "ss is used.")
        Me.StbyPCAP.UseVisualStyleBackColor = True
        '
        'XMLNumber
        '
        Me.XMLNumber.Location = New System.Drawing.Point(148, 70)
        Me.XMLNumber.MaxLength = 20
        Me.XMLNumber.Name = "XMLNumber"
        Me.XMLNumber.Size = New System.Drawing.Size(40, 20)
        Me.XMLNumber.TabIndex = 291
        Me.ToolTip1.SetToolTip(Me.XMLNumber, "Extension Number of the XML (example: 68)")
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 70)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(69, 13)
        Me.Label43.TabIndex = 290
        Me.Label43.Text = "XML Number"
        Me.ToolTip1.SetToolTip(Me.Label43, "Extension Number of the XML (example: 68)")
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(195, 47)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(43, 13)
        Me.Label42.TabIndex = 289
        Me.Label42.Text = "minutes"
        Me.ToolTip1.SetToolTip(Me.Label42, "Epired this timeout after the call end the user can not any more force the storag" & _
        "e")
        '
        'RESTCRPath
        '
        Me.RESTCRPath.BackColor = System.Drawing.Color.Transparent
        Me.RESTCRPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RESTCRPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RESTCRPath.ForeColor = System.Drawing.Color.Black
        Me.RESTCRPath.Location = New System.Drawing.Point(307, 38)
        Me.RESTCRPath.Name = "RESTCRPath"
        Me.RESTCRPath.Size = New System.Drawing.Size(261, 57)
        Me.RESTCRPath.TabIndex = 282
        Me.ToolTip1.SetToolTip(Me.RESTCRPath, "Shows the path where the pcap files are expected/searched")
        Me.RESTCRPath.Visible = False
        '
        'TCRTimeOut
        '
        Me.TCRTimeOut.Location = New System.Drawing.Point(148, 43)
        Me.TCRTimeOut.MaxLength = 2
        Me.TCRTimeOut.Name = "TCRTimeOut"
        Me.TCRTimeOut.Size = New System.Drawing.Size(20, 20)
        Me.TCRTimeOut.TabIndex = 287
        Me.TCRTimeOut.Text = "5"
        Me.TCRTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TCRTimeOut, "Epired this timeout after the call end the user can not any more force the storag" & _
        "e")
        '
        'TCRec
        '
        Me.TCRec.AutoSize = True
        Me.TCRec.Location = New System.Drawing.Point(9, 21)
        Me.TCRec.Name = "TCRec"
        Me.TCRec.Size = New System.Drawing.Size(148, 17)
        Me.TCRec.TabIndex = 288
        Me.TCRec.Text = "Threat Call Recording ON"
        Me.ToolTip1.SetToolTip(Me.TCRec, "Only calls confirmed by the user are recorded (see description)!")
        Me.TCRec.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 46)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(90, 13)
        Me.Label34.TabIndex = 286
        Me.Label34.Text = "TCR flag Timeout"
        Me.ToolTip1.SetToolTip(Me.Label34, "Epired this timeout after the call end the user can not any more force the storag" & _
        "e")
        '
        'TCRPath
        '
        Me.TCRPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCRPath.Location = New System.Drawing.Point(331, 18)
        Me.TCRPath.MaxLength = 100
        Me.TCRPath.Name = "TCRPath"
        Me.TCRPath.Size = New System.Drawing.Size(237, 20)
        Me.TCRPath.TabIndex = 279
        Me.ToolTip1.SetToolTip(Me.TCRPath, "Enter entire path to the xml ")
        Me.TCRPath.Visible = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(51, 116)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(160, 17)
        Me.Label27.TabIndex = 281
        Me.Label27.Text = "Backup storage path (option)"
        Me.ToolTip1.SetToolTip(Me.Label27, "Backup Path where Audio files will be stored (copied). Leave blank for diseable f" & _
        "eature.")
        '
        'CDRStorepath
        '
        Me.CDRStorepath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CDRStorepath.Location = New System.Drawing.Point(14, 139)
        Me.CDRStorepath.MaxLength = 100
        Me.CDRStorepath.Multiline = True
        Me.CDRStorepath.Name = "CDRStorepath"
        Me.CDRStorepath.Size = New System.Drawing.Size(254, 54)
        Me.CDRStorepath.TabIndex = 282
        Me.ToolTip1.SetToolTip(Me.CDRStorepath, "Backup Path where Audio files will be stored (copied). Leave blank for diseable f" & _
        "eature.")
        '
        'CDRSetStorePath
        '
        Me.CDRSetStorePath.Location = New System.Drawing.Point(14, 111)
        Me.CDRSetStorePath.Name = "CDRSetStorePath"
        Me.CDRSetStorePath.Size = New System.Drawing.Size(31, 22)
        Me.CDRSetStorePath.TabIndex = 18
        Me.CDRSetStorePath.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.CDRSetStorePath, "Backup Path where Audio files will be stored (copied). Leave blank for diseable f" & _
        "eature.")
        Me.CDRSetStorePath.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(10, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 284
        Me.Label6.Text = "Recorder Name"
        Me.ToolTip1.SetToolTip(Me.Label6, "Name of this recorder")
        '
        'Rname
        '
        Me.Rname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rname.Location = New System.Drawing.Point(94, 32)
        Me.Rname.MaxLength = 100
        Me.Rname.Name = "Rname"
        Me.Rname.Size = New System.Drawing.Size(175, 20)
        Me.Rname.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Rname, "Name (Label) of this recorder")
        '
        'RepHttps
        '
        Me.RepHttps.AutoSize = True
        Me.RepHttps.Location = New System.Drawing.Point(435, 30)
        Me.RepHttps.Name = "RepHttps"
        Me.RepHttps.Size = New System.Drawing.Size(62, 17)
        Me.RepHttps.TabIndex = 15
        Me.RepHttps.Text = "HTTPS"
        Me.ToolTip1.SetToolTip(Me.RepHttps, "Check if HTTPS access for Reporting is activated")
        Me.RepHttps.UseVisualStyleBackColor = True
        '
        'AlarmNoCDR
        '
        Me.AlarmNoCDR.AutoSize = True
        Me.AlarmNoCDR.Location = New System.Drawing.Point(435, 98)
        Me.AlarmNoCDR.Name = "AlarmNoCDR"
        Me.AlarmNoCDR.Size = New System.Drawing.Size(160, 17)
        Me.AlarmNoCDR.TabIndex = 293
        Me.AlarmNoCDR.Text = "Alarm if no CDR ticket found"
        Me.ToolTip1.SetToolTip(Me.AlarmNoCDR, "Alarm if for a Agent-call no CDR ticket is found or after a start-up for recorded" & _
        " calls no CDR ticket is found ")
        Me.AlarmNoCDR.UseVisualStyleBackColor = True
        '
        'NoSynch
        '
        Me.NoSynch.AutoSize = True
        Me.NoSynch.Location = New System.Drawing.Point(435, 75)
        Me.NoSynch.Name = "NoSynch"
        Me.NoSynch.Size = New System.Drawing.Size(116, 17)
        Me.NoSynch.TabIndex = 292
        Me.NoSynch.Text = "No Reporting Sync"
        Me.ToolTip1.SetToolTip(Me.NoSynch, "if checked the reporting Database is not updated with recording data (no remote p" & _
        "layer)")
        Me.NoSynch.UseVisualStyleBackColor = True
        '
        'StbySWAP
        '
        Me.StbySWAP.AutoSize = True
        Me.StbySWAP.Location = New System.Drawing.Point(90, 75)
        Me.StbySWAP.Name = "StbySWAP"
        Me.StbySWAP.Size = New System.Drawing.Size(157, 17)
        Me.StbySWAP.TabIndex = 280
        Me.StbySWAP.Text = "Follow Standby/Active PBX"
        Me.ToolTip1.SetToolTip(Me.StbySWAP, "if the PBX address swap to the standby IP address also the Reporting will swap. " & _
        "")
        Me.StbySWAP.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(7, 52)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(68, 13)
        Me.Label49.TabIndex = 291
        Me.Label49.Text = "IP addr. Stby"
        Me.ToolTip1.SetToolTip(Me.Label49, "IP address of the Standby Reporting, leave blank if no standby")
        '
        'TrunkAccess
        '
        Me.TrunkAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrunkAccess.Location = New System.Drawing.Point(7, 340)
        Me.TrunkAccess.MaxLength = 20
        Me.TrunkAccess.Name = "TrunkAccess"
        Me.TrunkAccess.Size = New System.Drawing.Size(29, 20)
        Me.TrunkAccess.TabIndex = 281
        Me.TrunkAccess.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TrunkAccess, "Number for identifying a Trunk access (tipical 0)")
        Me.TrunkAccess.Visible = False
        '
        'StbyRep
        '
        Me.StbyRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StbyRep.Location = New System.Drawing.Point(90, 49)
        Me.StbyRep.MaxLength = 100
        Me.StbyRep.Name = "StbyRep"
        Me.StbyRep.Size = New System.Drawing.Size(175, 20)
        Me.StbyRep.TabIndex = 290
        Me.ToolTip1.SetToolTip(Me.StbyRep, "IP address of the Standby Reporting, leave blank if no standby")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(3, 324)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 13)
        Me.Label15.TabIndex = 280
        Me.Label15.Text = "Trunk Access"
        Me.ToolTip1.SetToolTip(Me.Label15, "Number for identifying a Trunk access (tipical 0)")
        Me.Label15.Visible = False
        '
        'SwapIO
        '
        Me.SwapIO.AutoSize = True
        Me.SwapIO.Location = New System.Drawing.Point(435, 52)
        Me.SwapIO.Name = "SwapIO"
        Me.SwapIO.Size = New System.Drawing.Size(87, 17)
        Me.SwapIO.TabIndex = 20
        Me.SwapIO.Text = "Swap in/out "
        Me.ToolTip1.SetToolTip(Me.SwapIO, "If checked incoming records are marked as outgoing and vice versa")
        Me.SwapIO.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(7, 197)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(125, 20)
        Me.Label14.TabIndex = 279
        Me.Label14.Text = "Try to reach reporting:"
        Me.ToolTip1.SetToolTip(Me.Label14, "Shows how reporting is reached")
        '
        'RepUser
        '
        Me.RepUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RepUser.Location = New System.Drawing.Point(90, 95)
        Me.RepUser.MaxLength = 40
        Me.RepUser.Name = "RepUser"
        Me.RepUser.Size = New System.Drawing.Size(175, 20)
        Me.RepUser.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.RepUser, "User name to access to the reporting (for example admin)")
        '
        'RepIPadr
        '
        Me.RepIPadr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RepIPadr.Location = New System.Drawing.Point(90, 23)
        Me.RepIPadr.MaxLength = 100
        Me.RepIPadr.Name = "RepIPadr"
        Me.RepIPadr.Size = New System.Drawing.Size(175, 20)
        Me.RepIPadr.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.RepIPadr, "IP address of the Reporting")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(7, 26)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 13)
        Me.Label16.TabIndex = 257
        Me.Label16.Text = "IP addr."
        Me.ToolTip1.SetToolTip(Me.Label16, "IP address of the Reporting")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(8, 154)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(78, 13)
        Me.Label17.TabIndex = 261
        Me.Label17.Text = "Path Reporting"
        Me.ToolTip1.SetToolTip(Me.Label17, "Path to the reporting tool ( for example /apps/pelvovo-reporting/report.php)")
        '
        'RepPath
        '
        Me.RepPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RepPath.Location = New System.Drawing.Point(90, 151)
        Me.RepPath.MaxLength = 100
        Me.RepPath.Multiline = True
        Me.RepPath.Name = "RepPath"
        Me.RepPath.Size = New System.Drawing.Size(175, 43)
        Me.RepPath.TabIndex = 16
        Me.RepPath.Text = "/apps/pelvovo-reporting/report.php"
        Me.ToolTip1.SetToolTip(Me.RepPath, "Path to the reporting tool ( for example /apps/pelvovo-reporting/report.php)" & _
        "")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(7, 98)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 13)
        Me.Label20.TabIndex = 263
        Me.Label20.Text = "User"
        Me.ToolTip1.SetToolTip(Me.Label20, "User name to access to the reporting (for example admin)")
        '
        'RepPW
        '
        Me.RepPW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RepPW.Location = New System.Drawing.Point(90, 121)
        Me.RepPW.MaxLength = 40
        Me.RepPW.Name = "RepPW"
        Me.RepPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.RepPW.Size = New System.Drawing.Size(175, 20)
        Me.RepPW.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.RepPW, "Password to access the reporting (for example linux)")
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(7, 124)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 13)
        Me.Label22.TabIndex = 265
        Me.Label22.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label22, "Password to access the reporting (for example linux)")
        '
        'emailPassword
        '
        Me.emailPassword.Location = New System.Drawing.Point(95, 126)
        Me.emailPassword.MaxLength = 40
        Me.emailPassword.Name = "emailPassword"
        Me.emailPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.emailPassword.Size = New System.Drawing.Size(180, 20)
        Me.emailPassword.TabIndex = 287
        Me.ToolTip1.SetToolTip(Me.emailPassword, "password for SMTP authentication")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 286
        Me.Label9.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label9, "password for SMTP authentication")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(13, 55)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(43, 13)
        Me.Label25.TabIndex = 285
        Me.Label25.Text = "Domain"
        Me.ToolTip1.SetToolTip(Me.Label25, "domain name of the account receiving the mail (example: 203.0.113.1 or smtp.mycom" & _
        "pany.com)")
        '
        'emailServer
        '
        Me.emailServer.Location = New System.Drawing.Point(95, 50)
        Me.emailServer.MaxLength = 100
        Me.emailServer.Name = "emailServer"
        Me.emailServer.Size = New System.Drawing.Size(180, 20)
        Me.emailServer.TabIndex = 284
        Me.ToolTip1.SetToolTip(Me.emailServer, "domain name of the account receiving the mail (example: 203.0.113.1 or smtp.mycom" & _
        "pany.com)")
        '
        'emailAccount
        '
        Me.emailAccount.Location = New System.Drawing.Point(95, 24)
        Me.emailAccount.MaxLength = 100
        Me.emailAccount.Name = "emailAccount"
        Me.emailAccount.Size = New System.Drawing.Size(180, 20)
        Me.emailAccount.TabIndex = 283
        Me.ToolTip1.SetToolTip(Me.emailAccount, "e-mail  destination for the alarms (example: alerts@company.example, leave empty to " & _
        "switch off feature)")
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(13, 29)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(60, 13)
        Me.Label32.TabIndex = 282
        Me.Label32.Text = "Destination"
        Me.ToolTip1.SetToolTip(Me.Label32, "e-mail  destination for the alarms (example: alerts@company.example, leave empty to " & _
        "switch off feature)")
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Location = New System.Drawing.Point(10, 74)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(68, 13)
        Me.Label50.TabIndex = 293
        Me.Label50.Text = "IP addr. Stby"
        Me.ToolTip1.SetToolTip(Me.Label50, "IP address of the Standby PBX, leave blank if none")
        '
        'PBXsoap
        '
        Me.PBXsoap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBXsoap.Location = New System.Drawing.Point(94, 149)
        Me.PBXsoap.MaxLength = 40
        Me.PBXsoap.Name = "PBXsoap"
        Me.PBXsoap.Size = New System.Drawing.Size(175, 20)
        Me.PBXsoap.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.PBXsoap, "soap user object, a normal user object without number (example: ""SOAP"" or ""_TAPI" & _
        "_"")")
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(10, 152)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(59, 13)
        Me.Label33.TabIndex = 266
        Me.Label33.Text = "SOAP user"
        Me.ToolTip1.SetToolTip(Me.Label33, "soap user object, a normal user object without number (example: ""SOAP"" or ""_TAPI" & _
        "_"")")
        '
        'PBXuser
        '
        Me.PBXuser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBXuser.Location = New System.Drawing.Point(94, 97)
        Me.PBXuser.MaxLength = 40
        Me.PBXuser.Name = "PBXuser"
        Me.PBXuser.Size = New System.Drawing.Size(175, 20)
        Me.PBXuser.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.PBXuser, "User name to access to the pbx (for example admin)")
        '
        'StbyPBX
        '
        Me.StbyPBX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StbyPBX.Location = New System.Drawing.Point(94, 71)
        Me.StbyPBX.MaxLength = 100
        Me.StbyPBX.Name = "StbyPBX"
        Me.StbyPBX.Size = New System.Drawing.Size(175, 20)
        Me.StbyPBX.TabIndex = 292
        Me.ToolTip1.SetToolTip(Me.StbyPBX, "IP address of the Standby PBX, leave blank if none")
        '
        'PBXip
        '
        Me.PBXip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBXip.Location = New System.Drawing.Point(94, 45)
        Me.PBXip.MaxLength = 100
        Me.PBXip.Name = "PBXip"
        Me.PBXip.Size = New System.Drawing.Size(175, 20)
        Me.PBXip.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.PBXip, "IP address of the PBX")
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(10, 48)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(44, 13)
        Me.Label36.TabIndex = 257
        Me.Label36.Text = "IP addr."
        Me.ToolTip1.SetToolTip(Me.Label36, "IP address of the PBX")
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(10, 100)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(29, 13)
        Me.Label38.TabIndex = 263
        Me.Label38.Text = "User"
        Me.ToolTip1.SetToolTip(Me.Label38, "User name to access to the pbx (for example admin)")
        '
        'AgentGRP
        '
        Me.AgentGRP.Location = New System.Drawing.Point(94, 175)
        Me.AgentGRP.MaxLength = 40
        Me.AgentGRP.Name = "AgentGRP"
        Me.AgentGRP.Size = New System.Drawing.Size(175, 20)
        Me.AgentGRP.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.AgentGRP, "enter here a group name and assing it to the agent in the PBX. Blank = No externa" & _
        "l application and no real time display number of calls")
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 178)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(67, 13)
        Me.Label46.TabIndex = 286
        Me.Label46.Text = "Agent Group"
        Me.ToolTip1.SetToolTip(Me.Label46, "enter here a group name and assing it to the agent in the PBX. Blank = No externa" & _
        "l application and no real time display number of calls")
        '
        'PBXpassw
        '
        Me.PBXpassw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBXpassw.Location = New System.Drawing.Point(94, 123)
        Me.PBXpassw.MaxLength = 40
        Me.PBXpassw.Name = "PBXpassw"
        Me.PBXpassw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PBXpassw.Size = New System.Drawing.Size(175, 20)
        Me.PBXpassw.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.PBXpassw, "Password to access the pbx (for example IP6010)")
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(10, 126)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 13)
        Me.Label39.TabIndex = 265
        Me.Label39.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label39, "Password to access the pbx (for example IP6010)")
        '
        'PBXhttps
        '
        Me.PBXhttps.AutoSize = True
        Me.PBXhttps.Location = New System.Drawing.Point(94, 201)
        Me.PBXhttps.Name = "PBXhttps"
        Me.PBXhttps.Size = New System.Drawing.Size(62, 17)
        Me.PBXhttps.TabIndex = 15
        Me.PBXhttps.Text = "HTTPS"
        Me.ToolTip1.SetToolTip(Me.PBXhttps, "Select if forced in PBX")
        Me.PBXhttps.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(214, 25)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(80, 13)
        Me.Label35.TabIndex = 285
        Me.Label35.Text = "own IP address"
        Me.ToolTip1.SetToolTip(Me.Label35, "at a glance for player setup (displays the IP adress of this PC)")
        '
        'OWNTCP
        '
        Me.OWNTCP.BackColor = System.Drawing.SystemColors.Window
        Me.OWNTCP.Location = New System.Drawing.Point(300, 22)
        Me.OWNTCP.Name = "OWNTCP"
        Me.OWNTCP.Size = New System.Drawing.Size(128, 20)
        Me.OWNTCP.TabIndex = 284
        Me.ToolTip1.SetToolTip(Me.OWNTCP, "own IP address (set, if the displayed one is not correct!))")
        '
        'PlayerPort
        '
        Me.PlayerPort.Location = New System.Drawing.Point(66, 22)
        Me.PlayerPort.MaxLength = 20
        Me.PlayerPort.Name = "PlayerPort"
        Me.PlayerPort.Size = New System.Drawing.Size(128, 20)
        Me.PlayerPort.TabIndex = 283
        Me.ToolTip1.SetToolTip(Me.PlayerPort, "communication port for the player clients (for example 9080)")
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(15, 25)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(26, 13)
        Me.Label37.TabIndex = 282
        Me.Label37.Text = "Port"
        Me.ToolTip1.SetToolTip(Me.Label37, "communication port for the player clients ")
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(13, 50)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(57, 13)
        Me.Label44.TabIndex = 285
        Me.Label44.Text = "IP address"
        Me.ToolTip1.SetToolTip(Me.Label44, "IP address of the far external application")
        '
        'AppPort
        '
        Me.AppPort.Location = New System.Drawing.Point(95, 73)
        Me.AppPort.MaxLength = 20
        Me.AppPort.Name = "AppPort"
        Me.AppPort.Size = New System.Drawing.Size(128, 20)
        Me.AppPort.TabIndex = 283
        Me.ToolTip1.SetToolTip(Me.AppPort, "communication port of the far external application. Blank =  feature off (restart" & _
        " required)")
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(14, 79)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(26, 13)
        Me.Label45.TabIndex = 282
        Me.Label45.Text = "Port"
        Me.ToolTip1.SetToolTip(Me.Label45, "communication port of the far external application")
        '
        'AppRadioString
        '
        Me.AppRadioString.AutoSize = True
        Me.AppRadioString.Location = New System.Drawing.Point(15, 95)
        Me.AppRadioString.Name = "AppRadioString"
        Me.AppRadioString.Size = New System.Drawing.Size(143, 17)
        Me.AppRadioString.TabIndex = 288
        Me.AppRadioString.Text = "Lounch application string"
        Me.ToolTip1.SetToolTip(Me.AppRadioString, "Communication with the external application is done executing a URL")
        Me.AppRadioString.UseVisualStyleBackColor = True
        '
        'AppRadioTCP
        '
        Me.AppRadioTCP.AutoSize = True
        Me.AppRadioTCP.Checked = True
        Me.AppRadioTCP.Location = New System.Drawing.Point(15, 25)
        Me.AppRadioTCP.Name = "AppRadioTCP"
        Me.AppRadioTCP.Size = New System.Drawing.Size(135, 17)
        Me.AppRadioTCP.TabIndex = 289
        Me.AppRadioTCP.TabStop = True
        Me.AppRadioTCP.Text = "Send TCP/IP Message"
        Me.ToolTip1.SetToolTip(Me.AppRadioTCP, "Communication with the external application is done sending TCP/IP messages")
        Me.AppRadioTCP.UseVisualStyleBackColor = True
        '
        'AppLstring
        '
        Me.AppLstring.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppLstring.Location = New System.Drawing.Point(14, 118)
        Me.AppLstring.MaxLength = 100
        Me.AppLstring.Name = "AppLstring"
        Me.AppLstring.Size = New System.Drawing.Size(253, 20)
        Me.AppLstring.TabIndex = 290
        Me.ToolTip1.SetToolTip(Me.AppLstring, "Base URL to start the application, data will be connected with a ""/""")
        '
        'AppIPadr
        '
        Me.AppIPadr.Location = New System.Drawing.Point(95, 47)
        Me.AppIPadr.MaxLength = 100
        Me.AppIPadr.Name = "AppIPadr"
        Me.AppIPadr.Size = New System.Drawing.Size(128, 20)
        Me.AppIPadr.TabIndex = 291
        Me.ToolTip1.SetToolTip(Me.AppIPadr, "IP address of the far external application")
        '
        'KeepAlive
        '
        Me.KeepAlive.Location = New System.Drawing.Point(230, 22)
        Me.KeepAlive.MaxLength = 20
        Me.KeepAlive.Name = "KeepAlive"
        Me.KeepAlive.Size = New System.Drawing.Size(40, 20)
        Me.KeepAlive.TabIndex = 292
        Me.ToolTip1.SetToolTip(Me.KeepAlive, "in seconds")
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(166, 27)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(58, 13)
        Me.Label47.TabIndex = 292
        Me.Label47.Text = "Keep Alive"
        Me.ToolTip1.SetToolTip(Me.Label47, "in seconds (> 4 seconds=default)")
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(10, 87)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(72, 13)
        Me.Label48.TabIndex = 291
        Me.Label48.Text = "Customer Key"
        Me.ToolTip1.SetToolTip(Me.Label48, "Customer Key to encode and decrypt, must be the same as the one in the Player. De" & _
        "fault is vendor key (leave blank)")
        '
        'DecKey
        '
        Me.DecKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecKey.Location = New System.Drawing.Point(94, 84)
        Me.DecKey.MaxLength = 40
        Me.DecKey.Name = "DecKey"
        Me.DecKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.DecKey.Size = New System.Drawing.Size(175, 20)
        Me.DecKey.TabIndex = 290
        Me.ToolTip1.SetToolTip(Me.DecKey, "Key to decrypt, must be the same as the one in the Player")
        '
        'NoSmallFiles
        '
        Me.NoSmallFiles.AutoSize = True
        Me.NoSmallFiles.Location = New System.Drawing.Point(94, 142)
        Me.NoSmallFiles.Name = "NoSmallFiles"
        Me.NoSmallFiles.Size = New System.Drawing.Size(153, 17)
        Me.NoSmallFiles.TabIndex = 292
        Me.NoSmallFiles.Text = "Do Not Record empty Files"
        Me.ToolTip1.SetToolTip(Me.NoSmallFiles, "If checked calls with voice files smaller then 1kB are not recorded (deleted). An" & _
        "yway those Files are not playable (to short).")
        Me.NoSmallFiles.UseVisualStyleBackColor = True
        '
        'EnFile
        '
        Me.EnFile.AutoSize = True
        Me.EnFile.Location = New System.Drawing.Point(94, 119)
        Me.EnFile.Name = "EnFile"
        Me.EnFile.Size = New System.Drawing.Size(95, 17)
        Me.EnFile.TabIndex = 293
        Me.EnFile.Text = "Encode audio "
        Me.ToolTip1.SetToolTip(Me.EnFile, "If checked even the audio files are encodes. Note: Size will double and performan" & _
        "ce goes down!")
        Me.EnFile.UseVisualStyleBackColor = True
        '
        'OwnDir
        '
        Me.OwnDir.AutoSize = True
        Me.OwnDir.Location = New System.Drawing.Point(94, 165)
        Me.OwnDir.Name = "OwnDir"
        Me.OwnDir.Size = New System.Drawing.Size(157, 17)
        Me.OwnDir.TabIndex = 294
        Me.OwnDir.Text = "Save setup in own directory"
        Me.ToolTip1.SetToolTip(Me.OwnDir, resources.GetString("OwnDir.ToolTip"))
        Me.OwnDir.UseVisualStyleBackColor = True
        '
        'ConvMono
        '
        Me.ConvMono.AutoSize = True
        Me.ConvMono.Enabled = False
        Me.ConvMono.Location = New System.Drawing.Point(94, 234)
        Me.ConvMono.Name = "ConvMono"
        Me.ConvMono.Size = New System.Drawing.Size(105, 17)
        Me.ConvMono.TabIndex = 295
        Me.ConvMono.Text = "Convert to Mono"
        Me.ToolTip1.SetToolTip(Me.ConvMono, "If checked recordings are stored in mono rather then in stero")
        Me.ConvMono.UseVisualStyleBackColor = True
        '
        'ConvLeft
        '
        Me.ConvLeft.AutoSize = True
        Me.ConvLeft.Enabled = False
        Me.ConvLeft.Location = New System.Drawing.Point(94, 257)
        Me.ConvLeft.Name = "ConvLeft"
        Me.ConvLeft.Size = New System.Drawing.Size(116, 17)
        Me.ConvLeft.TabIndex = 296
        Me.ConvLeft.Text = "One channel audio"
        Me.ToolTip1.SetToolTip(Me.ConvLeft, "If checked only the voice from on channel is recorded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.ConvLeft.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(29, 339)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(557, 29)
        Me.Label26.TabIndex = 407
        Me.Label26.Text = "MP3: Green = File sox.exe + lame.exe + Libgomp-1.dll + Pthreadgc2.dll + Zlib1.dll" & _
    " found"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label26, "mp3 driver detected - mp3 compression on")
        '
        'mp3Led
        '
        Me.mp3Led.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.mp3Led.BackColor = System.Drawing.Color.Gray
        Me.mp3Led.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mp3Led.Font = New System.Drawing.Font("Microsoft Sans Serif", 3.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mp3Led.ForeColor = System.Drawing.Color.Black
        Me.mp3Led.Location = New System.Drawing.Point(10, 348)
        Me.mp3Led.MaximumSize = New System.Drawing.Size(11, 11)
        Me.mp3Led.MinimumSize = New System.Drawing.Size(11, 11)
        Me.mp3Led.Name = "mp3Led"
        Me.mp3Led.Size = New System.Drawing.Size(11, 13)
        Me.mp3Led.TabIndex = 406
        Me.ToolTip1.SetToolTip(Me.mp3Led, "mp3 driver detected ")
        Me.mp3Led.WordWrap = False
        '
        'NoCDR
        '
        Me.NoCDR.AutoSize = True
        Me.NoCDR.Location = New System.Drawing.Point(94, 188)
        Me.NoCDR.Name = "NoCDR"
        Me.NoCDR.Size = New System.Drawing.Size(142, 17)
        Me.NoCDR.TabIndex = 409
        Me.NoCDR.Text = "Do NOT save CDR data"
        Me.ToolTip1.SetToolTip(Me.NoCDR, "If checked, no CDR data are saved and no Agent note is possible (default=not chec" & _
        "ked)")
        Me.NoCDR.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(183, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 13)
        Me.Label29.TabIndex = 290
        Me.Label29.Text = ". call"
        Me.ToolTip1.SetToolTip(Me.Label29, "Just each xx call will berecorded")
        '
        'RDNagn
        '
        Me.RDNagn.Location = New System.Drawing.Point(148, 77)
        Me.RDNagn.MaxLength = 4
        Me.RDNagn.Name = "RDNagn"
        Me.RDNagn.Size = New System.Drawing.Size(29, 20)
        Me.RDNagn.TabIndex = 291
        Me.ToolTip1.SetToolTip(Me.RDNagn, "Extension Number of the XML (example: 68)")
        '
        'RDNsys
        '
        Me.RDNsys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RDNsys.Location = New System.Drawing.Point(148, 45)
        Me.RDNsys.MaxLength = 4
        Me.RDNsys.Name = "RDNsys"
        Me.RDNsys.Size = New System.Drawing.Size(29, 20)
        Me.RDNsys.TabIndex = 279
        Me.ToolTip1.SetToolTip(Me.RDNsys, "Just each xx call will berecorded")
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(183, 80)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 13)
        Me.Label31.TabIndex = 289
        Me.Label31.Text = ". call"
        Me.ToolTip1.SetToolTip(Me.Label31, "Epired this timeout after the call end the user can not any more force the storag" & _
        "e")
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Location = New System.Drawing.Point(6, 48)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(136, 13)
        Me.Label51.TabIndex = 280
        Me.Label51.Text = "Record in System just each"
        Me.ToolTip1.SetToolTip(Me.Label51, "Just each xx call will berecorded")
        '
        'RNDon
        '
        Me.RNDon.AutoSize = True
        Me.RNDon.Location = New System.Drawing.Point(9, 20)
        Me.RNDon.Name = "RNDon"
        Me.RNDon.Size = New System.Drawing.Size(140, 17)
        Me.RNDon.TabIndex = 288
        Me.RNDon.Text = "Random Recording ON "
        Me.ToolTip1.SetToolTip(Me.RNDon, "Calls are recordet just if the counters match (see description)!")
        Me.RNDon.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 80)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(143, 13)
        Me.Label52.TabIndex = 286
        Me.Label52.Text = "Record for a Agent just each"
        Me.ToolTip1.SetToolTip(Me.Label52, "For each agent just each xx call will be recorded")
        '
        'OldCycle
        '
        Me.OldCycle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OldCycle.Location = New System.Drawing.Point(149, 321)
        Me.OldCycle.MaxLength = 3
        Me.OldCycle.Name = "OldCycle"
        Me.OldCycle.Size = New System.Drawing.Size(38, 20)
        Me.OldCycle.TabIndex = 12
        Me.OldCycle.Text = "5"
        Me.OldCycle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.OldCycle, "Pcap files without CDR tickets are deleted after x cycles (min = 1)")
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(10, 324)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(134, 13)
        Me.Label28.TabIndex = 286
        Me.Label28.Text = "Delete old PCAP files after "
        Me.ToolTip1.SetToolTip(Me.Label28, "Pcap files without CDR tickets are deleted after x cycles (min = 1)")
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(193, 324)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(37, 13)
        Me.Label30.TabIndex = 287
        Me.Label30.Text = "cycles"
        Me.ToolTip1.SetToolTip(Me.Label30, "Pcap files without CDR tickets are deleted after x cycles (min = 1)")
        '
        'XMLclearF
        '
        Me.XMLclearF.AutoSize = True
        Me.XMLclearF.Location = New System.Drawing.Point(94, 211)
        Me.XMLclearF.Name = "XMLclearF"
        Me.XMLclearF.Size = New System.Drawing.Size(128, 17)
        Me.XMLclearF.TabIndex = 410
        Me.XMLclearF.Text = "Write clear XML copy"
        Me.ToolTip1.SetToolTip(Me.XMLclearF, "If checked, CDR data are saved in a clear XML file for export (filename ends with" & _
        " _clearXML)")
        Me.XMLclearF.UseVisualStyleBackColor = True
        '
        'XMLext
        '
        Me.XMLext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XMLext.Location = New System.Drawing.Point(290, 208)
        Me.XMLext.MaxLength = 3
        Me.XMLext.Name = "XMLext"
        Me.XMLext.Size = New System.Drawing.Size(36, 20)
        Me.XMLext.TabIndex = 411
        Me.XMLext.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.XMLext, "extension of the export file, void xml, wav, mp3 and txt (do not enter ""."")")
        Me.XMLext.Visible = False
        '
        'SoftM
        '
        Me.SoftM.AutoSize = True
        Me.SoftM.Location = New System.Drawing.Point(94, 280)
        Me.SoftM.Name = "SoftM"
        Me.SoftM.Size = New System.Drawing.Size(124, 17)
        Me.SoftM.TabIndex = 412
        Me.SoftM.Text = "Softmigration/Slaves"
        Me.ToolTip1.SetToolTip(Me.SoftM, "Check in a softmigration scenario and Master/Slave where the Slave User are regi" & _
        "stred in the Slave PBX ")
        Me.SoftM.UseVisualStyleBackColor = True
        '
        'WorkAsHttp
        '
        Me.WorkAsHttp.AutoSize = True
        Me.WorkAsHttp.Location = New System.Drawing.Point(328, 32)
        Me.WorkAsHttp.Name = "WorkAsHttp"
        Me.WorkAsHttp.Size = New System.Drawing.Size(221, 17)
        Me.WorkAsHttp.TabIndex = 413
        Me.WorkAsHttp.Text = "Work as http Player Server (no recording)"
        Me.ToolTip1.SetToolTip(Me.WorkAsHttp, "If checked this recorder works just an http interface for the player (no recordin" & _
        "g). See Wiki for details.")
        Me.WorkAsHttp.UseVisualStyleBackColor = True
        '
        'SaveStop
        '
        Me.SaveStop.BackColor = System.Drawing.Color.Transparent
        Me.SaveStop.ForeColor = System.Drawing.Color.Black
        Me.SaveStop.Location = New System.Drawing.Point(625, 416)
        Me.SaveStop.Name = "SaveStop"
        Me.SaveStop.Size = New System.Drawing.Size(87, 27)
        Me.SaveStop.TabIndex = 14
        Me.SaveStop.Text = "Save + Stop!"
        Me.ToolTip1.SetToolTip(Me.SaveStop, "Save your setup and stop application!")
        Me.SaveStop.UseVisualStyleBackColor = False
        '
        'RepRes
        '
        Me.RepRes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RepRes.Location = New System.Drawing.Point(90, 220)
        Me.RepRes.MaxLength = 100
        Me.RepRes.Multiline = True
        Me.RepRes.Name = "RepRes"
        Me.RepRes.ReadOnly = True
        Me.RepRes.Size = New System.Drawing.Size(493, 43)
        Me.RepRes.TabIndex = 294
        Me.ToolTip1.SetToolTip(Me.RepRes, "Path to the reporting tool ( for example /apps/pelvovo-reporting/report.php)")
        '
        'Sadd
        '
        Me.Sadd.Location = New System.Drawing.Point(529, 91)
        Me.Sadd.Name = "Sadd"
        Me.Sadd.Size = New System.Drawing.Size(61, 22)
        Me.Sadd.TabIndex = 11
        Me.Sadd.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.Sadd, "Add this setup as new slave")
        Me.Sadd.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(19, 94)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(53, 13)
        Me.Label56.TabIndex = 271
        Me.Label56.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label56, "Password to access the Slave pbx (for example IP6010)")
        '
        'Suser
        '
        Me.Suser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Suser.Location = New System.Drawing.Point(80, 65)
        Me.Suser.MaxLength = 40
        Me.Suser.Name = "Suser"
        Me.Suser.Size = New System.Drawing.Size(175, 20)
        Me.Suser.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Suser, "User name of the Slave PBX (for example admin)")
        '
        'SPW
        '
        Me.SPW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPW.Location = New System.Drawing.Point(80, 91)
        Me.SPW.MaxLength = 40
        Me.SPW.Name = "SPW"
        Me.SPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.SPW.Size = New System.Drawing.Size(175, 20)
        Me.SPW.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.SPW, "Password to access the Slave pbx (for example IP6010)")
        '
        'Sipadd
        '
        Me.Sipadd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sipadd.Location = New System.Drawing.Point(80, 39)
        Me.Sipadd.MaxLength = 80
        Me.Sipadd.Name = "Sipadd"
        Me.Sipadd.Size = New System.Drawing.Size(175, 20)
        Me.Sipadd.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Sipadd, "IP address of the Slave PBX (Example CF: ""172.16.88.98"", Example webdav: ""172.16" & _
        ".88.172/webdav"")")
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(19, 42)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(44, 13)
        Me.Label57.TabIndex = 269
        Me.Label57.Text = "IP addr."
        Me.ToolTip1.SetToolTip(Me.Label57, "IP address of the Slave PBX (Example CF: ""172.16.88.98"", Example webdav: ""172.16" & _
        ".88.172/webdav"")")
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(19, 68)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(29, 13)
        Me.Label58.TabIndex = 270
        Me.Label58.Text = "User"
        Me.ToolTip1.SetToolTip(Me.Label58, "User name of the Slave PBX (for example admin)")
        '
        'Sname
        '
        Me.Sname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sname.Location = New System.Drawing.Point(80, 13)
        Me.Sname.MaxLength = 80
        Me.Sname.Name = "Sname"
        Me.Sname.Size = New System.Drawing.Size(175, 20)
        Me.Sname.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Sname, "Name of the Slave PBX (just a label for your comfort)")
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Location = New System.Drawing.Point(19, 16)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(35, 13)
        Me.Label59.TabIndex = 273
        Me.Label59.Text = "Name"
        Me.ToolTip1.SetToolTip(Me.Label59, "Name of the Slave PBX (just a label for your comfort)")
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Location = New System.Drawing.Point(280, 42)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(60, 13)
        Me.Label60.TabIndex = 275
        Me.Label60.Text = "Path PCAP"
        Me.ToolTip1.SetToolTip(Me.Label60, "Path in the Slave PBX where pcap files are located (Example CF: ""/DRIVE/CF0/REC/" & _
        """, example webdav ""/log/"")")
        '
        'SPath
        '
        Me.SPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPath.Location = New System.Drawing.Point(363, 39)
        Me.SPath.MaxLength = 100
        Me.SPath.Name = "SPath"
        Me.SPath.Size = New System.Drawing.Size(175, 20)
        Me.SPath.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.SPath, "Path in the Slave PBX where pcap files are located (Example CF: ""/DRIVE/CF0/REC/" & _
        """, example webdav ""/log/"")")
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(410, 68)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(27, 13)
        Me.Label62.TabIndex = 279
        Me.Label62.Text = "form"
        Me.ToolTip1.SetToolTip(Me.Label62, "From – To Interval where import is done (from 00:00 to 23:59 or blank = always)")
        '
        'Sfrom
        '
        Me.Sfrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sfrom.Location = New System.Drawing.Point(438, 65)
        Me.Sfrom.MaxLength = 5
        Me.Sfrom.Name = "Sfrom"
        Me.Sfrom.Size = New System.Drawing.Size(41, 20)
        Me.Sfrom.TabIndex = 8
        Me.Sfrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Sfrom, "From – To Interval where import is done (from 0000 to 2359 or blank = always)")
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(483, 68)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(16, 13)
        Me.Label63.TabIndex = 281
        Me.Label63.Text = "to"
        Me.ToolTip1.SetToolTip(Me.Label63, "From – To Interval where import is done (from 00:00 to 23:59 or blank = always)")
        '
        'Sto
        '
        Me.Sto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sto.Location = New System.Drawing.Point(497, 65)
        Me.Sto.MaxLength = 5
        Me.Sto.Name = "Sto"
        Me.Sto.Size = New System.Drawing.Size(41, 20)
        Me.Sto.TabIndex = 9
        Me.Sto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Sto, "From – To Interval where import is done (from 0000 to 2359 or blank = always)")
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Location = New System.Drawing.Point(280, 68)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(70, 13)
        Me.Label64.TabIndex = 284
        Me.Label64.Text = "Interval (min.)"
        Me.ToolTip1.SetToolTip(Me.Label64, "Interval in hours between import, 0 or blank = continuously")
        '
        'Sinterval
        '
        Me.Sinterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sinterval.Location = New System.Drawing.Point(363, 65)
        Me.Sinterval.MaxLength = 4
        Me.Sinterval.Name = "Sinterval"
        Me.Sinterval.Size = New System.Drawing.Size(41, 20)
        Me.Sinterval.TabIndex = 7
        Me.Sinterval.Text = "1"
        Me.Sinterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Sinterval, "Interval in hours between import, 0 or blank = continuously")
        '
        'PBXsc
        '
        Me.PBXsc.AutoSize = True
        Me.PBXsc.Location = New System.Drawing.Point(94, 224)
        Me.PBXsc.Name = "PBXsc"
        Me.PBXsc.Size = New System.Drawing.Size(102, 17)
        Me.PBXsc.TabIndex = 294
        Me.PBXsc.Text = "Show Password"
        Me.ToolTip1.SetToolTip(Me.PBXsc, "Shows Password in clear letters")
        Me.PBXsc.UseVisualStyleBackColor = True
        '
        'Sschar
        '
        Me.Sschar.AutoSize = True
        Me.Sschar.Location = New System.Drawing.Point(261, 91)
        Me.Sschar.Name = "Sschar"
        Me.Sschar.Size = New System.Drawing.Size(56, 17)
        Me.Sschar.TabIndex = 5
        Me.Sschar.Text = "Show "
        Me.ToolTip1.SetToolTip(Me.Sschar, "Shows Password in clear letters")
        Me.Sschar.UseVisualStyleBackColor = True
        '
        'ShowPW
        '
        Me.ShowPW.AutoSize = True
        Me.ShowPW.Location = New System.Drawing.Point(271, 123)
        Me.ShowPW.Name = "ShowPW"
        Me.ShowPW.Size = New System.Drawing.Size(53, 17)
        Me.ShowPW.TabIndex = 295
        Me.ShowPW.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.ShowPW, "Shows Password in clear letters")
        Me.ShowPW.UseVisualStyleBackColor = True
        '
        'Shwpc
        '
        Me.Shwpc.AutoSize = True
        Me.Shwpc.Location = New System.Drawing.Point(272, 145)
        Me.Shwpc.Name = "Shwpc"
        Me.Shwpc.Size = New System.Drawing.Size(53, 17)
        Me.Shwpc.TabIndex = 296
        Me.Shwpc.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.Shwpc, "Shows Password in clear letters")
        Me.Shwpc.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Mark_Records)
        Me.GroupBox6.Location = New System.Drawing.Point(13, 120)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(568, 42)
        Me.GroupBox6.TabIndex = 293
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Mark Records"
        Me.ToolTip1.SetToolTip(Me.GroupBox6, "Calls confirmed by the user are in the public player folder+")
        '
        'Mark_Records
        '
        Me.Mark_Records.AutoSize = True
        Me.Mark_Records.Location = New System.Drawing.Point(9, 21)
        Me.Mark_Records.Name = "Mark_Records"
        Me.Mark_Records.Size = New System.Drawing.Size(112, 17)
        Me.Mark_Records.TabIndex = 288
        Me.Mark_Records.Text = "Mark Records ON"
        Me.ToolTip1.SetToolTip(Me.Mark_Records, "Calls confirmed by the user are in the public player folder")
        Me.Mark_Records.UseVisualStyleBackColor = True
        '
        'SlaveHTTPS
        '
        Me.SlaveHTTPS.AutoSize = True
        Me.SlaveHTTPS.Location = New System.Drawing.Point(363, 91)
        Me.SlaveHTTPS.Name = "SlaveHTTPS"
        Me.SlaveHTTPS.Size = New System.Drawing.Size(62, 17)
        Me.SlaveHTTPS.TabIndex = 10
        Me.SlaveHTTPS.Text = "HTTPS"
        Me.ToolTip1.SetToolTip(Me.SlaveHTTPS, "Check if HTTPS access is activated")
        Me.SlaveHTTPS.UseVisualStyleBackColor = True
        '
        'CTmp3
        '
        Me.CTmp3.AutoSize = True
        Me.CTmp3.Checked = True
        Me.CTmp3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CTmp3.Enabled = False
        Me.CTmp3.Location = New System.Drawing.Point(10, 325)
        Me.CTmp3.Name = "CTmp3"
        Me.CTmp3.Size = New System.Drawing.Size(108, 17)
        Me.CTmp3.TabIndex = 414
        Me.CTmp3.Text = "compress to MP3"
        Me.ToolTip1.SetToolTip(Me.CTmp3, "Check for MP3 compression, green lamp must be on")
        Me.CTmp3.UseVisualStyleBackColor = True
        Me.CTmp3.Visible = False
        '
        'SwapMD
        '
        Me.SwapMD.AutoSize = True
        Me.SwapMD.Location = New System.Drawing.Point(340, 323)
        Me.SwapMD.Name = "SwapMD"
        Me.SwapMD.Size = New System.Drawing.Size(166, 17)
        Me.SwapMD.TabIndex = 297
        Me.SwapMD.Text = "Swap day/month on Webdav"
        Me.ToolTip1.SetToolTip(Me.SwapMD, "if checked MM/DD/JJJJ will be swapped in DD/MM/JJJJ (only on webdav)")
        Me.SwapMD.UseVisualStyleBackColor = True
        Me.SwapMD.Visible = False
        '
        'DelFileNT
        '
        Me.DelFileNT.AutoSize = True
        Me.DelFileNT.Checked = True
        Me.DelFileNT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DelFileNT.Location = New System.Drawing.Point(149, 347)
        Me.DelFileNT.Name = "DelFileNT"
        Me.DelFileNT.Size = New System.Drawing.Size(180, 17)
        Me.DelFileNT.TabIndex = 298
        Me.DelFileNT.Text = "Delete PCAP without CDR ticket"
        Me.DelFileNT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.DelFileNT, "If not checked the pcap files without CDR ticket are saved in the TMP directory o" & _
        "f the CF")
        Me.DelFileNT.UseVisualStyleBackColor = True
        '
        'NWDpath
        '
        Me.NWDpath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NWDpath.Location = New System.Drawing.Point(124, 246)
        Me.NWDpath.Name = "NWDpath"
        Me.NWDpath.Size = New System.Drawing.Size(365, 20)
        Me.NWDpath.TabIndex = 316
        Me.ToolTip1.SetToolTip(Me.NWDpath, "Common Name of this Agent in the PBX (Long Name)")
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(28, 249)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(29, 13)
        Me.Label61.TabIndex = 315
        Me.Label61.Text = "Path"
        Me.ToolTip1.SetToolTip(Me.Label61, "enter credential Password")
        '
        'NWDpass
        '
        Me.NWDpass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NWDpass.Location = New System.Drawing.Point(124, 220)
        Me.NWDpass.Name = "NWDpass"
        Me.NWDpass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.NWDpass.Size = New System.Drawing.Size(136, 20)
        Me.NWDpass.TabIndex = 314
        Me.ToolTip1.SetToolTip(Me.NWDpass, "Common Name of this Agent in the PBX (Long Name)")
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(28, 223)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(53, 13)
        Me.Label66.TabIndex = 313
        Me.Label66.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label66, "enter credential Password")
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(28, 197)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(29, 13)
        Me.Label67.TabIndex = 312
        Me.Label67.Text = "User"
        Me.ToolTip1.SetToolTip(Me.Label67, "enter user credential name")
        '
        'NWDuser
        '
        Me.NWDuser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NWDuser.Location = New System.Drawing.Point(124, 194)
        Me.NWDuser.Name = "NWDuser"
        Me.NWDuser.Size = New System.Drawing.Size(136, 20)
        Me.NWDuser.TabIndex = 311
        Me.ToolTip1.SetToolTip(Me.NWDuser, "Common Name of this Agent in the PBX (Long Name)")
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(11, 218)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(509, 28)
        Me.Label70.TabIndex = 291
        Me.Label70.Text = "Do NOT user directory or Subdirectory named ""REC"", ""DEL"", ""NET"" or ""LOG""!"
        Me.ToolTip1.SetToolTip(Me.Label70, "This directory will be created and used automatically by the application itself. " & _
        "Double named directory are not supported.")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.UseStoredLic)
        Me.GroupBox7.Controls.Add(Me.Label72)
        Me.GroupBox7.Controls.Add(Me.Label73)
        Me.GroupBox7.Controls.Add(Me.LicMasterPW)
        Me.GroupBox7.Controls.Add(Me.Label71)
        Me.GroupBox7.Controls.Add(Me.LicMasterUser)
        Me.GroupBox7.Controls.Add(Me.LicMasterPBX)
        Me.GroupBox7.Location = New System.Drawing.Point(301, 20)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(288, 171)
        Me.GroupBox7.TabIndex = 295
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "License Master"
        Me.ToolTip1.SetToolTip(Me.GroupBox7, "Necessary only if a recorder works on a slave where user are registered while the" & _
        " recording licenses are in a central license master. Leave blank for normal opera" & _
        "tion.")
        '
        'UseStoredLic
        '
        Me.UseStoredLic.AutoSize = True
        Me.UseStoredLic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UseStoredLic.Location = New System.Drawing.Point(95, 132)
        Me.UseStoredLic.Name = "UseStoredLic"
        Me.UseStoredLic.Size = New System.Drawing.Size(96, 17)
        Me.UseStoredLic.TabIndex = 296
        Me.UseStoredLic.Text = "Use Stored Lic"
        Me.ToolTip1.SetToolTip(Me.UseStoredLic, "Use License of a running master recorder")
        Me.UseStoredLic.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Location = New System.Drawing.Point(13, 80)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(29, 13)
        Me.Label72.TabIndex = 289
        Me.Label72.Text = "User"
        Me.ToolTip1.SetToolTip(Me.Label72, "User name to access to the license pbx (for example admin)")
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Location = New System.Drawing.Point(12, 32)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(44, 13)
        Me.Label73.TabIndex = 288
        Me.Label73.Text = "IP addr."
        Me.ToolTip1.SetToolTip(Me.Label73, "IP address of the license master PBX")
        '
        'LicMasterPW
        '
        Me.LicMasterPW.Location = New System.Drawing.Point(95, 103)
        Me.LicMasterPW.MaxLength = 40
        Me.LicMasterPW.Name = "LicMasterPW"
        Me.LicMasterPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.LicMasterPW.Size = New System.Drawing.Size(175, 20)
        Me.LicMasterPW.TabIndex = 287
        Me.ToolTip1.SetToolTip(Me.LicMasterPW, "Password to access the license pbx (for example IP6010)")
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(13, 106)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(53, 13)
        Me.Label71.TabIndex = 286
        Me.Label71.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label71, "Password to access the license pbx (for example IP6010)")
        '
        'LicMasterUser
        '
        Me.LicMasterUser.Location = New System.Drawing.Point(95, 77)
        Me.LicMasterUser.MaxLength = 100
        Me.LicMasterUser.Name = "LicMasterUser"
        Me.LicMasterUser.Size = New System.Drawing.Size(175, 20)
        Me.LicMasterUser.TabIndex = 284
        Me.ToolTip1.SetToolTip(Me.LicMasterUser, "User name to access to the license pbx (for example admin)")
        '
        'LicMasterPBX
        '
        Me.LicMasterPBX.Location = New System.Drawing.Point(95, 29)
        Me.LicMasterPBX.MaxLength = 100
        Me.LicMasterPBX.Name = "LicMasterPBX"
        Me.LicMasterPBX.Size = New System.Drawing.Size(175, 20)
        Me.LicMasterPBX.TabIndex = 283
        Me.ToolTip1.SetToolTip(Me.LicMasterPBX, "IP address of the license master PBX")
        '
        'NativePCAP
        '
        Me.NativePCAP.AutoSize = True
        Me.NativePCAP.Location = New System.Drawing.Point(94, 303)
        Me.NativePCAP.Name = "NativePCAP"
        Me.NativePCAP.Size = New System.Drawing.Size(177, 17)
        Me.NativePCAP.TabIndex = 415
        Me.NativePCAP.Text = "Store PCAP files (no pcap2wav)"
        Me.ToolTip1.SetToolTip(Me.NativePCAP, "If checked native PCAP Files are stored (no Wav or MP3 conversion). Required in r" & _
        "unning as a service.")
        Me.NativePCAP.UseVisualStyleBackColor = True
        '
        'WorkAsConverter
        '
        Me.WorkAsConverter.AutoSize = True
        Me.WorkAsConverter.Location = New System.Drawing.Point(328, 58)
        Me.WorkAsConverter.Name = "WorkAsConverter"
        Me.WorkAsConverter.Size = New System.Drawing.Size(251, 17)
        Me.WorkAsConverter.TabIndex = 416
        Me.WorkAsConverter.Text = "Work as Pcap to Wave conveter (no recording)"
        Me.ToolTip1.SetToolTip(Me.WorkAsConverter, "If checked this recorder works as an pcap to wave (including other audio formats a" & _
        "s mp3, mono) converter, no voice recording, see relative Wiki article.")
        Me.WorkAsConverter.UseVisualStyleBackColor = True
        '
        'HTTPpwShow
        '
        Me.HTTPpwShow.AutoSize = True
        Me.HTTPpwShow.Location = New System.Drawing.Point(66, 74)
        Me.HTTPpwShow.Name = "HTTPpwShow"
        Me.HTTPpwShow.Size = New System.Drawing.Size(53, 17)
        Me.HTTPpwShow.TabIndex = 420
        Me.HTTPpwShow.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.HTTPpwShow, "Shows Password in clear letters")
        Me.HTTPpwShow.UseVisualStyleBackColor = True
        '
        'HTTPSpw
        '
        Me.HTTPSpw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HTTPSpw.Location = New System.Drawing.Point(66, 48)
        Me.HTTPSpw.MaxLength = 40
        Me.HTTPSpw.Name = "HTTPSpw"
        Me.HTTPSpw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.HTTPSpw.Size = New System.Drawing.Size(128, 20)
        Me.HTTPSpw.TabIndex = 421
        Me.ToolTip1.SetToolTip(Me.HTTPSpw, "Password for the player (for communication as well for the HTTP Server)")
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Location = New System.Drawing.Point(13, 51)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(74, 13)
        Me.Label74.TabIndex = 422
        Me.Label74.Text = "Password"
        Me.ToolTip1.SetToolTip(Me.Label74, "Password for the player (for communication as well for the HTTP Server)")
        '
        'doCPU
        '
        Me.doCPU.AutoSize = True
        Me.doCPU.Location = New System.Drawing.Point(328, 87)
        Me.doCPU.Name = "doCPU"
        Me.doCPU.Size = New System.Drawing.Size(104, 17)
        Me.doCPU.TabIndex = 417
        Me.doCPU.Text = "Limit CPU usage"
        Me.ToolTip1.SetToolTip(Me.doCPU, "If checked the recorder requires less CPU but converting is slower")
        Me.doCPU.UseVisualStyleBackColor = True
        Me.doCPU.Visible = False
        '
        'TANtext
        '
        Me.TANtext.Location = New System.Drawing.Point(94, 283)
        Me.TANtext.MaxLength = 40
        Me.TANtext.Name = "TANtext"
        Me.TANtext.Size = New System.Drawing.Size(175, 20)
        Me.TANtext.TabIndex = 296
        Me.ToolTip1.SetToolTip(Me.TANtext, "Enter XML prefix Transaction Authentication Number")
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(10, 286)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(29, 13)
        Me.Label75.TabIndex = 297
        Me.Label75.Text = "TAN"
        Me.ToolTip1.SetToolTip(Me.Label75, "Enter XML prefix Transaction Authentication Number")
        '
        'emailUser
        '
        Me.emailUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.emailUser.Location = New System.Drawing.Point(95, 100)
        Me.emailUser.MaxLength = 40
        Me.emailUser.Name = "emailUser"
        Me.emailUser.Size = New System.Drawing.Size(180, 20)
        Me.emailUser.TabIndex = 289
        Me.ToolTip1.SetToolTip(Me.emailUser, " account that has to be used for SMTP authentication")
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(13, 103)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(29, 13)
        Me.Label76.TabIndex = 288
        Me.Label76.Text = "User"
        Me.ToolTip1.SetToolTip(Me.Label76, " account that has to be used for SMTP authentication")
        '
        'emailSMTP
        '
        Me.emailSMTP.Location = New System.Drawing.Point(95, 76)
        Me.emailSMTP.MaxLength = 100
        Me.emailSMTP.Name = "emailSMTP"
        Me.emailSMTP.Size = New System.Drawing.Size(180, 20)
        Me.emailSMTP.TabIndex = 290
        Me.ToolTip1.SetToolTip(Me.emailSMTP, "acccount in your outgoing mail system like ""myRecorder@company.example""")
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(13, 80)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(30, 13)
        Me.Label77.TabIndex = 291
        Me.Label77.Text = "From"
        Me.ToolTip1.SetToolTip(Me.Label77, "acccount in your outgoing mail system like ""myRecorder@company.example""")
        '
        'Check2nd
        '
        Me.Check2nd.AutoSize = True
        Me.Check2nd.Location = New System.Drawing.Point(253, 75)
        Me.Check2nd.Name = "Check2nd"
        Me.Check2nd.Size = New System.Drawing.Size(165, 17)
        Me.Check2nd.TabIndex = 296
        Me.Check2nd.Text = "Check alternative if no record"
        Me.ToolTip1.SetToolTip(Me.Check2nd, "If no record found before delete check first the second reporting")
        Me.Check2nd.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Delete_Records)
        Me.GroupBox8.Location = New System.Drawing.Point(13, 168)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(568, 54)
        Me.GroupBox8.TabIndex = 294
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Delete Records"
        Me.ToolTip1.SetToolTip(Me.GroupBox8, "Calls confirmed by the user will be deleted")
        '
        'Delete_Records
        '
        Me.Delete_Records.AutoSize = True
        Me.Delete_Records.Location = New System.Drawing.Point(9, 21)
        Me.Delete_Records.Name = "Delete_Records"
        Me.Delete_Records.Size = New System.Drawing.Size(158, 17)
        Me.Delete_Records.TabIndex = 288
        Me.Delete_Records.Text = "Delete Marked Records ON"
        Me.ToolTip1.SetToolTip(Me.Delete_Records, "Calls marked by the user (using the same XML as in TCR) will be deleted")
        Me.Delete_Records.UseVisualStyleBackColor = True
        '
        'KeepPCAP
        '
        Me.KeepPCAP.AutoSize = True
        Me.KeepPCAP.Location = New System.Drawing.Point(620, 142)
        Me.KeepPCAP.Name = "KeepPCAP"
        Me.KeepPCAP.Size = New System.Drawing.Size(108, 17)
        Me.KeepPCAP.TabIndex = 295
        Me.KeepPCAP.Text = "Keep PCAP copy"
        Me.ToolTip1.SetToolTip(Me.KeepPCAP, "If checked the recorder leaves a copy of the PCAP file in the " & Global.Microsoft.VisualBasic.ChrW(8222) & "\REC"" directory fo" & _
        "r debugging. ")
        Me.KeepPCAP.UseVisualStyleBackColor = True
        '
        'SwapUser
        '
        Me.SwapUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwapUser.Location = New System.Drawing.Point(90, 301)
        Me.SwapUser.MaxLength = 20
        Me.SwapUser.Multiline = True
        Me.SwapUser.Name = "SwapUser"
        Me.SwapUser.Size = New System.Drawing.Size(493, 36)
        Me.SwapUser.TabIndex = 297
        Me.ToolTip1.SetToolTip(Me.SwapUser, "Calls from this User A are always incoming calls. Leave blank to disable feature." & _
        " More extension  separated by semicolon (Example: 23,24,25)")
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(8, 285)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(138, 13)
        Me.Label78.TabIndex = 298
        Me.Label78.Text = "User A to force to incoming:"
        Me.ToolTip1.SetToolTip(Me.Label78, "Calls from this User A are always incoming calls. Leave blank to disable feature." & _
        " More extension  separated by semicolon (Example: 23,24,25)")
        '
        'IndTrunk
        '
        Me.IndTrunk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IndTrunk.Location = New System.Drawing.Point(328, 113)
        Me.IndTrunk.MaxLength = 3
        Me.IndTrunk.Name = "IndTrunk"
        Me.IndTrunk.Size = New System.Drawing.Size(56, 20)
        Me.IndTrunk.TabIndex = 418
        Me.IndTrunk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.IndTrunk, "Number of the recording trunk required only if feature ""manual recording with an" & _
        "nouncement"" is required (see wiki). Leave empty to disable feature (default).  ")
        '
        'XMLind
        '
        Me.XMLind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XMLind.Location = New System.Drawing.Point(328, 139)
        Me.XMLind.MaxLength = 3
        Me.XMLind.Name = "XMLind"
        Me.XMLind.Size = New System.Drawing.Size(56, 20)
        Me.XMLind.TabIndex = 419
        Me.XMLind.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.XMLind, "Number of the XML or WQ required only if feature ""manual recording with announce" & _
        "ment"" is required (see wiki). Leave empty to disable feature (default).  ")
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Location = New System.Drawing.Point(390, 116)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(202, 13)
        Me.Label79.TabIndex = 420
        Me.Label79.Text = "Recording trunk for manual rec + ann."
        Me.ToolTip1.SetToolTip(Me.Label79, "Number of the recording trunk required only if feature ""manual recording with an" & _
        "nouncement"" is required (see wiki). Leave empty to disable feature (default).  ")
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Location = New System.Drawing.Point(390, 142)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(189, 13)
        Me.Label80.TabIndex = 421
        Me.Label80.Text = "XML/WQ for manaual rec + ann."
        Me.ToolTip1.SetToolTip(Me.Label80, "Number of the XML or WQ required only if feature ""manual recording with an" & _
        "nouncement"" is required (see wiki). Leave empty to disable feature (default).  ")
        '
        'NWtest
        '
        Me.NWtest.BackColor = System.Drawing.Color.Transparent
        Me.NWtest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NWtest.ForeColor = System.Drawing.Color.White
        Me.NWtest.Location = New System.Drawing.Point(233, 482)
        Me.NWtest.Name = "NWtest"
        Me.NWtest.Size = New System.Drawing.Size(141, 13)
        Me.NWtest.TabIndex = 231
        Me.NWtest.Text = "-"
        '
        'Setup_Help
        '
        Me.Setup_Help.BackColor = System.Drawing.Color.Transparent
        Me.Setup_Help.ForeColor = System.Drawing.Color.Black
        Me.Setup_Help.Location = New System.Drawing.Point(620, 169)
        Me.Setup_Help.Name = "Setup_Help"
        Me.Setup_Help.Size = New System.Drawing.Size(87, 27)
        Me.Setup_Help.TabIndex = 287
        Me.Setup_Help.Text = "Help (online)"
        Me.Setup_Help.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label77)
        Me.GroupBox2.Controls.Add(Me.emailSMTP)
        Me.GroupBox2.Controls.Add(Me.emailUser)
        Me.GroupBox2.Controls.Add(Me.Label76)
        Me.GroupBox2.Controls.Add(Me.emailPassword)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.emailServer)
        Me.GroupBox2.Controls.Add(Me.emailAccount)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Location = New System.Drawing.Point(304, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(288, 154)
        Me.GroupBox2.TabIndex = 287
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "EMAIL ALARM (option)"
        '
        'Tabcntrl
        '
        Me.Tabcntrl.Controls.Add(Me.TabPage1)
        Me.Tabcntrl.Controls.Add(Me.TabPage2)
        Me.Tabcntrl.Controls.Add(Me.TabPage3)
        Me.Tabcntrl.Controls.Add(Me.TabPage4)
        Me.Tabcntrl.Controls.Add(Me.TabPage5)
        Me.Tabcntrl.Controls.Add(Me.TabPage8)
        Me.Tabcntrl.Controls.Add(Me.TabPage6)
        Me.Tabcntrl.Controls.Add(Me.TabPage7)
        Me.Tabcntrl.Controls.Add(Me.Slaves)
        Me.Tabcntrl.Location = New System.Drawing.Point(11, 34)
        Me.Tabcntrl.Name = "Tabcntrl"
        Me.Tabcntrl.SelectedIndex = 0
        Me.Tabcntrl.Size = New System.Drawing.Size(603, 409)
        Me.Tabcntrl.TabIndex = 290
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.Label80)
        Me.TabPage1.Controls.Add(Me.Label79)
        Me.TabPage1.Controls.Add(Me.XMLind)
        Me.TabPage1.Controls.Add(Me.IndTrunk)
        Me.TabPage1.Controls.Add(Me.doCPU)
        Me.TabPage1.Controls.Add(Me.WorkAsHttp)
        Me.TabPage1.Controls.Add(Me.WorkAsConverter)
        Me.TabPage1.Controls.Add(Me.NativePCAP)
        Me.TabPage1.Controls.Add(Me.CTmp3)
        Me.TabPage1.Controls.Add(Me.SoftM)
        Me.TabPage1.Controls.Add(Me.XMLext)
        Me.TabPage1.Controls.Add(Me.XMLclearF)
        Me.TabPage1.Controls.Add(Me.RBRight)
        Me.TabPage1.Controls.Add(Me.NoCDR)
        Me.TabPage1.Controls.Add(Me.RBLeft)
        Me.TabPage1.Controls.Add(Me.ConvLeft)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.ConvMono)
        Me.TabPage1.Controls.Add(Me.Rname)
        Me.TabPage1.Controls.Add(Me.OwnDir)
        Me.TabPage1.Controls.Add(Me.mp3Led)
        Me.TabPage1.Controls.Add(Me.PlayerPW)
        Me.TabPage1.Controls.Add(Me.EnFile)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.NoSmallFiles)
        Me.TabPage1.Controls.Add(Me.Label48)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.DecKey)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(595, 383)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'RBRight
        '
        Me.RBRight.AutoSize = True
        Me.RBRight.Enabled = False
        Me.RBRight.Location = New System.Drawing.Point(265, 256)
        Me.RBRight.Name = "RBRight"
        Me.RBRight.Size = New System.Drawing.Size(50, 17)
        Me.RBRight.TabIndex = 409
        Me.RBRight.Text = "Right"
        Me.RBRight.UseVisualStyleBackColor = True
        '
        'RBLeft
        '
        Me.RBLeft.AutoSize = True
        Me.RBLeft.Checked = True
        Me.RBLeft.Enabled = False
        Me.RBLeft.Location = New System.Drawing.Point(216, 256)
        Me.RBLeft.Name = "RBLeft"
        Me.RBLeft.Size = New System.Drawing.Size(43, 17)
        Me.RBLeft.TabIndex = 408
        Me.RBLeft.TabStop = True
        Me.RBLeft.Text = "Left"
        Me.RBLeft.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.Controls.Add(Me.Label75)
        Me.TabPage2.Controls.Add(Me.TANtext)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.PBXsc)
        Me.TabPage2.Controls.Add(Me.Label50)
        Me.TabPage2.Controls.Add(Me.StbyPBX)
        Me.TabPage2.Controls.Add(Me.PBXsoap)
        Me.TabPage2.Controls.Add(Me.PBXhttps)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.PBXuser)
        Me.TabPage2.Controls.Add(Me.PBXpassw)
        Me.TabPage2.Controls.Add(Me.Label46)
        Me.TabPage2.Controls.Add(Me.PBXip)
        Me.TabPage2.Controls.Add(Me.AgentGRP)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(595, 383)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "PBX"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.Label78)
        Me.TabPage3.Controls.Add(Me.SwapUser)
        Me.TabPage3.Controls.Add(Me.Check2nd)
        Me.TabPage3.Controls.Add(Me.ShowPW)
        Me.TabPage3.Controls.Add(Me.RepRes)
        Me.TabPage3.Controls.Add(Me.RepHttps)
        Me.TabPage3.Controls.Add(Me.RepIPadr)
        Me.TabPage3.Controls.Add(Me.AlarmNoCDR)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.NoSynch)
        Me.TabPage3.Controls.Add(Me.RepPW)
        Me.TabPage3.Controls.Add(Me.StbySWAP)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label49)
        Me.TabPage3.Controls.Add(Me.RepPath)
        Me.TabPage3.Controls.Add(Me.TrunkAccess)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.StbyRep)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.RepUser)
        Me.TabPage3.Controls.Add(Me.SwapIO)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(595, 383)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Reporting"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage4.Controls.Add(Me.DelFileNT)
        Me.TabPage4.Controls.Add(Me.SwapMD)
        Me.TabPage4.Controls.Add(Me.Shwpc)
        Me.TabPage4.Controls.Add(Me.Label55)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.Label54)
        Me.TabPage4.Controls.Add(Me.Label53)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.OldCycle)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.StbyPCAP)
        Me.TabPage4.Controls.Add(Me.CFuser)
        Me.TabPage4.Controls.Add(Me.ResPath)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.HTTPS)
        Me.TabPage4.Controls.Add(Me.IPAddr)
        Me.TabPage4.Controls.Add(Me.NWDisk)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.CFpath)
        Me.TabPage4.Controls.Add(Me.AutoDetect)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.CFpass)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(595, 383)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "PCAP"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Location = New System.Drawing.Point(337, 146)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(258, 13)
        Me.Label55.TabIndex = 293
        Me.Label55.Text = "linux                                       IP800"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(334, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(261, 13)
        Me.Label1.TabIndex = 292
        Me.Label1.Text = "admin                                     admin  "
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(466, 36)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(126, 25)
        Me.Label54.TabIndex = 291
        Me.Label54.Text = "Example Compact Flash"
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(334, 36)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(113, 25)
        Me.Label53.TabIndex = 290
        Me.Label53.Text = "Example Webdav  "
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(312, 251)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(283, 56)
        Me.Label24.TabIndex = 284
        Me.Label24.Text = "172.16.88.99/DRIVE/CF0/REC/"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label24.Visible = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(334, 239)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(258, 22)
        Me.Label21.TabIndex = 283
        Me.Label21.Text = "172.16.88.199/webdav/log/"
        Me.Label21.Visible = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(334, 171)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(261, 13)
        Me.Label19.TabIndex = 282
        Me.Label19.Text = "/log/                                      /DRIVE/CF0/REC/"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(334, 71)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(258, 13)
        Me.Label7.TabIndex = 281
        Me.Label7.Text = "172.16.88.199/webdav         172.16.88.99"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage5.Controls.Add(Me.Label70)
        Me.TabPage5.Controls.Add(Me.AutoClear)
        Me.TabPage5.Controls.Add(Me.CDRStorepath)
        Me.TabPage5.Controls.Add(Me.Storepath)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.Label13)
        Me.TabPage5.Controls.Add(Me.CDRSetStorePath)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.SetStorePath)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(595, 383)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Storage"
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage8.Controls.Add(Me.Label40)
        Me.TabPage8.Controls.Add(Me.Label41)
        Me.TabPage8.Controls.Add(Me.NWDauto)
        Me.TabPage8.Controls.Add(Me.NWDstatus)
        Me.TabPage8.Controls.Add(Me.NWDremove)
        Me.TabPage8.Controls.Add(Me.NWDConnect)
        Me.TabPage8.Controls.Add(Me.NWDpath)
        Me.TabPage8.Controls.Add(Me.Label61)
        Me.TabPage8.Controls.Add(Me.NWDpass)
        Me.TabPage8.Controls.Add(Me.Label66)
        Me.TabPage8.Controls.Add(Me.Label67)
        Me.TabPage8.Controls.Add(Me.NWDuser)
        Me.TabPage8.Controls.Add(Me.Label68)
        Me.TabPage8.Controls.Add(Me.NWDrives)
        Me.TabPage8.Controls.Add(Me.Label69)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(595, 383)
        Me.TabPage8.TabIndex = 8
        Me.TabPage8.Text = "Map Drive"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(28, 64)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(461, 61)
        Me.Label40.TabIndex = 307
        Me.Label40.Text = "The PC should have access to the network drive where the records are stored. This" & _
    " is done on system side (recommended), as an (not recommended) option here you ca" & _
    "n map networks drives."
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(28, 32)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(461, 32)
        Me.Label41.TabIndex = 321
        Me.Label41.Text = "Leave this section blank in case of direct acces to a drive or http access (Sourc" & _
    "e parameter)"
        '
        'NWDauto
        '
        Me.NWDauto.AutoSize = True
        Me.NWDauto.BackColor = System.Drawing.Color.Transparent
        Me.NWDauto.ForeColor = System.Drawing.Color.Black
        Me.NWDauto.Location = New System.Drawing.Point(124, 144)
        Me.NWDauto.Name = "NWDauto"
        Me.NWDauto.Size = New System.Drawing.Size(130, 17)
        Me.NWDauto.TabIndex = 320
        Me.NWDauto.Text = "Connect automatically"
        Me.NWDauto.UseVisualStyleBackColor = False
        '
        'NWDstatus
        '
        Me.NWDstatus.AutoSize = True
        Me.NWDstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NWDstatus.Location = New System.Drawing.Point(276, 277)
        Me.NWDstatus.Name = "NWDstatus"
        Me.NWDstatus.Size = New System.Drawing.Size(114, 13)
        Me.NWDstatus.TabIndex = 319
        Me.NWDstatus.Text = "Status: Not connected"
        '
        'NWDremove
        '
        Me.NWDremove.Location = New System.Drawing.Point(198, 272)
        Me.NWDremove.Name = "NWDremove"
        Me.NWDremove.Size = New System.Drawing.Size(68, 22)
        Me.NWDremove.TabIndex = 318
        Me.NWDremove.Text = "Remove"
        Me.NWDremove.UseVisualStyleBackColor = True
        '
        'NWDConnect
        '
        Me.NWDConnect.Location = New System.Drawing.Point(124, 272)
        Me.NWDConnect.Name = "NWDConnect"
        Me.NWDConnect.Size = New System.Drawing.Size(68, 22)
        Me.NWDConnect.TabIndex = 317
        Me.NWDConnect.Text = "Connect"
        Me.NWDConnect.UseVisualStyleBackColor = True
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(28, 170)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(90, 21)
        Me.Label68.TabIndex = 310
        Me.Label68.Text = "Drive"
        '
        'NWDrives
        '
        Me.NWDrives.FormattingEnabled = True
        Me.NWDrives.Location = New System.Drawing.Point(124, 167)
        Me.NWDrives.Name = "NWDrives"
        Me.NWDrives.Size = New System.Drawing.Size(136, 21)
        Me.NWDrives.TabIndex = 309
        '
        'Label69
        '
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(28, 109)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(461, 32)
        Me.Label69.TabIndex = 308
        Me.Label69.Text = "Note that after mapping the network drive to a local drive name the root directory" & _
    " can be mapped on that."
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Controls.Add(Me.GroupBox5)
        Me.TabPage6.Controls.Add(Me.GroupBox2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(595, 383)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Communication"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label47)
        Me.GroupBox4.Controls.Add(Me.KeepAlive)
        Me.GroupBox4.Controls.Add(Me.AppIPadr)
        Me.GroupBox4.Controls.Add(Me.AppLstring)
        Me.GroupBox4.Controls.Add(Me.AppRadioTCP)
        Me.GroupBox4.Controls.Add(Me.AppRadioString)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Controls.Add(Me.AppPort)
        Me.GroupBox4.Controls.Add(Me.Label45)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 13)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 154)
        Me.GroupBox4.TabIndex = 289
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "COM WITH EXTERNAL APPLICATION (option)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.HTTPSpw)
        Me.GroupBox5.Controls.Add(Me.Label74)
        Me.GroupBox5.Controls.Add(Me.HTTPpwShow)
        Me.GroupBox5.Controls.Add(Me.MyIPdet)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.OWNTCP)
        Me.GroupBox5.Controls.Add(Me.PlayerPort)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 173)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(588, 104)
        Me.GroupBox5.TabIndex = 288
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "COM WITH PLAYER (option)"
        '
        'MyIPdet
        '
        Me.MyIPdet.Location = New System.Drawing.Point(444, 25)
        Me.MyIPdet.Name = "MyIPdet"
        Me.MyIPdet.Size = New System.Drawing.Size(131, 13)
        Me.MyIPdet.TabIndex = 286
        Me.MyIPdet.Text = "-"
        Me.MyIPdet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage7.Controls.Add(Me.GroupBox8)
        Me.TabPage7.Controls.Add(Me.GroupBox6)
        Me.TabPage7.Controls.Add(Me.GroupBox3)
        Me.TabPage7.Controls.Add(Me.GroupBox1)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(595, 383)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "TCR/MRK/RND"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.RDNagn)
        Me.GroupBox3.Controls.Add(Me.RDNsys)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label51)
        Me.GroupBox3.Controls.Add(Me.RNDon)
        Me.GroupBox3.Controls.Add(Me.Label52)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 228)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(568, 115)
        Me.GroupBox3.TabIndex = 293
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Random Recording"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RESTCRPath)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.XMLNumber)
        Me.GroupBox1.Controls.Add(Me.TCRPath)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.TCRTimeOut)
        Me.GroupBox1.Controls.Add(Me.TCRec)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(568, 100)
        Me.GroupBox1.TabIndex = 292
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Thread Call Recording"
        '
        'Slaves
        '
        Me.Slaves.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Slaves.Controls.Add(Me.SlaveHTTPS)
        Me.Slaves.Controls.Add(Me.Label65)
        Me.Slaves.Controls.Add(Me.Sschar)
        Me.Slaves.Controls.Add(Me.Sto)
        Me.Slaves.Controls.Add(Me.Sfrom)
        Me.Slaves.Controls.Add(Me.Label64)
        Me.Slaves.Controls.Add(Me.Sinterval)
        Me.Slaves.Controls.Add(Me.Label63)
        Me.Slaves.Controls.Add(Me.Label62)
        Me.Slaves.Controls.Add(Me.Label60)
        Me.Slaves.Controls.Add(Me.SPath)
        Me.Slaves.Controls.Add(Me.Sname)
        Me.Slaves.Controls.Add(Me.Label59)
        Me.Slaves.Controls.Add(Me.Label56)
        Me.Slaves.Controls.Add(Me.Suser)
        Me.Slaves.Controls.Add(Me.SPW)
        Me.Slaves.Controls.Add(Me.Sipadd)
        Me.Slaves.Controls.Add(Me.Label57)
        Me.Slaves.Controls.Add(Me.Label58)
        Me.Slaves.Controls.Add(Me.Sadd)
        Me.Slaves.Controls.Add(Me.SlaveView)
        Me.Slaves.Location = New System.Drawing.Point(4, 22)
        Me.Slaves.Name = "Slaves"
        Me.Slaves.Padding = New System.Windows.Forms.Padding(3)
        Me.Slaves.Size = New System.Drawing.Size(595, 383)
        Me.Slaves.TabIndex = 7
        Me.Slaves.Text = "Slaves"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.Location = New System.Drawing.Point(280, 16)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(258, 13)
        Me.Label65.TabIndex = 286
        Me.Label65.Text = "Examples for ""IP addr.""  and ""Path PCAP"" see PCAP"
        '
        'SlaveView
        '
        Me.SlaveView.FullRowSelect = True
        Me.SlaveView.GridLines = True
        Me.SlaveView.HideSelection = False
        Me.SlaveView.Location = New System.Drawing.Point(6, 122)
        Me.SlaveView.MultiSelect = False
        Me.SlaveView.Name = "SlaveView"
        Me.SlaveView.Size = New System.Drawing.Size(584, 213)
        Me.SlaveView.TabIndex = 0
        Me.SlaveView.UseCompatibleStateImageBehavior = False
        Me.SlaveView.View = System.Windows.Forms.View.Details
        '
        'Build
        '
        Me.Build.AutoSize = True
        Me.Build.BackColor = System.Drawing.Color.Transparent
        Me.Build.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Build.ForeColor = System.Drawing.Color.Black
        Me.Build.Location = New System.Drawing.Point(12, 462)
        Me.Build.Name = "Build"
        Me.Build.Size = New System.Drawing.Size(30, 13)
        Me.Build.TabIndex = 291
        Me.Build.Text = "Build"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(622, 202)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(87, 13)
        Me.LinkLabel1.TabIndex = 294
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "open trace folder"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "pelvovo Voice Recording"
        Me.NotifyIcon1.Visible = True
        '
        'Konfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(731, 501)
        Me.Controls.Add(Me.KeepPCAP)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.SaveStop)
        Me.Controls.Add(Me.Build)
        Me.Controls.Add(Me.Tabcntrl)
        Me.Controls.Add(Me.REStorePath)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.InTask)
        Me.Controls.Add(Me.Setup_Help)
        Me.Controls.Add(Me.NWtest)
        Me.Controls.Add(Me.SetupHeader)
        Me.Controls.Add(Me.Syslog)
        Me.Controls.Add(Me.ExitSave)
        Me.Controls.Add(Me.ExitNoSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Konfig"
        Me.Text = "Setup"
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Tabcntrl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Slaves.ResumeLayout(False)
        Me.Slaves.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
