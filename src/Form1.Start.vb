Imports Microsoft.VisualBasic
Imports System
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Net


Imports System.Threading
Imports System.Environment
Imports System.IO

Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Net.Security

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that the CF/webdav listing at NetzwerkPfad plus myCFpath answers to the configured
    ''' user and password, then sets MapCF, the PCAP lamp and the status texts from the result. With
    ''' an empty IPAddr it sets MapCF and returns without any request. A failed check leaves MapCF
    ''' at its earlier value.
    ''' </summary>
    Public Sub CFstatus()
        Dim CFuser As String
        Dim CFpass As String
        Dim PBXadresse As String
        Try
            Konfig.NWtest.Text = ""
            Dim promtError As Boolean = False
            PBXadresse = Konfig.IPAddr.Text
            If PBXadresse = "" Then
                MapCF = True
                Exit Sub
            End If
            Dim htps As String
            If Konfig.HTTPS.Checked Then
                htps = "s"
            Else
                htps = ""
            End If

            ' The active/standby LED pair starts in the active state. It is swapped only when the
            ' standby PBX is active and StbyPCAP is checked.
            LedStbCF.BackColor = Color.Gray
            LedActCF.BackColor = Color.GreenYellow
            If StbyPBXactiv Then
                If Konfig.StbyPCAP.Checked Then
                    PBXadresse = Konfig.StbyPBX.Text
                    'CF SCALR SWAP
                    LedStbCF.BackColor = Color.GreenYellow
                    LedActCF.BackColor = Color.Gray
                End If
            End If

            CFuser = Konfig.CFuser.Text
            CFpass = Konfig.CFpass.Text

            If httpDriveOK(NetzwerkPfad, CFuser, CFpass, myCFpath) Then
                Konfig.NWtest.Text = "http connection to CF/webdav ok"
                ' Each outcome is logged twice: once to the main list (isError False) and once to
                ' the error list and its file (isError True).
                Meldung(Konfig.NWtest.Text, False, False)
                Meldung(Konfig.NWtest.Text, True, False)
                MapCF = True
                PCAPlamp.BackColor = Color.GreenYellow
            Else
                Meldung("Http connection to CF/webdav failed", True, False)
                Meldung("Http connection to CF/webdav failed", False, False)
                PCAPlamp.BackColor = Color.Red
                RecLastMaster.Text = "Http connection to CF(webdav failed"
            End If

        Catch ex As Exception
            Konfig.NWtest.Text = "Error: http access to PCAP directory failed"
            PCAPlamp.BackColor = Color.Red
            Meldung(Konfig.NWtest.Text, True, False)
            Meldung(Konfig.NWtest.Text, False, False)
            RecLastMaster.Text = "http access to CF/Webdav failed"
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when GrabResponse completes without raising. The text it returns is not
    ''' examined, so any answer counts as reachable. Any exception gives False and is written to the
    ''' error log.
    ''' </summary>
    Function httpDriveOK(ByVal NWpath As String, ByVal Anwender As String, ByVal Schluessel As String, ByVal CFpath As String)
        httpDriveOK = False
        Try
            ' This line is logged with isError True, so every check adds a line to
            ' iREC_Error_Log.txt and calls MyBase.Show.
            Meldung("Try to reach " & NWpath, True, False)
            Dim doa As New DigestAuthFixer(NWpath, Anwender, Schluessel)

            doa.GrabResponse(CFpath, NWpath, False, False, Anwender, Schluessel, False, "")
            httpDriveOK = True
        Catch ex As Exception
            Meldung("Error in reaching http Drive " & ex.Message, True, False)
            httpDriveOK = False
        End Try


    End Function

    ''' <summary>
    ''' Writes a time-stamped message. Ordinary messages go to the main list, and also to
    ''' iREC_Sys_Log.txt when Syslog is checked. Errors go to the error list and to
    ''' iREC_Error_Log.txt, which is always written. Both files are joined to Pfad, so messages
    ''' logged before Pfad is settled land in whatever folder Pfad held then. Every exception is
    ''' swallowed, so logging never stops a caller.
    ''' </summary>
    Public Sub Meldung(ByVal Mess As String, ByVal isError As Boolean, ByVal SWfehler As Boolean)
        Try
            Dim LstBoxMax As Integer = 30
            ' On-screen entries carry only HH:mm:ss, while the file lines use the full Date.Now
            ' text.
            Dim PrintString As String = Date.Now.Hour.ToString("00") & ":" & Date.Now.Minute.ToString("00") & ":" & Date.Now.Second.ToString("00") & " "
            If isError = False Then
                If Konfig.Syslog.Checked Then
                    ' File number 99 is also used by other writers such as IstMarkiert, so it is
                    ' closed before being opened again.
                    FileClose(99)
                    FileOpen(99, Pfad & "iREC_Sys_Log.txt", OpenMode.Append)
                    PrintLine(99, Date.Now & " " & Mess)
                    FileClose(99)
                End If

                ' The check runs before the add, so a list holds at most 31 entries: at 31 the
                ' oldest is removed, and the new entry brings it back to 31.
                If MainLog.Items.Count > LstBoxMax Then
                    MainLog.Items.RemoveAt(0)
                End If
                MainLog.Items.Add(PrintString & Mess)
            Else
                LastError = Date.Now & " " & Mess
                FileClose(99)
                FileOpen(99, Pfad & "iREC_Error_Log.txt", OpenMode.Append)
                PrintLine(99, Date.Now & " " & Mess)
                FileClose(99)
                MyBase.Show()
                If ErrorLog.Items.Count > LstBoxMax Then
                    ErrorLog.Items.RemoveAt(0)
                End If
                ErrorLog.Items.Add(PrintString & Mess)
            End If
            ' SWfehler turns the software lamp red whether or not isError is set.
            If SWfehler Then
                SWlamp.BackColor = Color.Red
                RecLastMaster.Text = "Software Error"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the form's X and Y on two lines of RecorderPos.txt under Pfad, replacing the previous
    ''' content. Nothing is written when X is -32000.
    ''' </summary>
    Private Sub F1_Pos_Retten()
        If Me.Location.X <> -32000 Then
            FileClose(88)
            FileOpen(88, Pfad & "RecorderPos.txt", OpenMode.Output)
            PrintLine(88, Me.Location.X)
            PrintLine(88, Me.Location.Y)
            FileClose(88)
        End If
    End Sub

    ''' <summary>
    ''' Settles Pfad and reads the configuration. It then either runs the stand-alone setup and ends
    ''' the process, or prepares the recorder or player/converter mode and finally starts
    ''' mainthread. On Error Resume Next skips any failing statement and runs the next one, so a
    ''' failure never aborts the rest of the startup.
    ''' </summary>
    Public Sub RecStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Blink.Enabled = True
        AddHandler Konfig.NotifyIcon1.MouseClick, AddressOf NotifyIcon1_MouseClick
        AddHandler Konfig.NotifyIcon1.MouseDoubleClick, AddressOf NotifyIcon1_MouseDoubleClick
        Konfig.MaximumSize = New System.Drawing.Size(911, 706)
        Pfad = Application.StartupPath & "\"
        Dim RECPATH As Boolean = False
        DienstMode = False
        Dim commandLineArgs As String() = Environment.GetCommandLineArgs()

        ' Arguments are scanned from index 1, after the program path. A SETUP argument stops the
        ' scan, so any arguments after it are ignored.
        If (commandLineArgs.Count - 1) >= 1 Then
            For i As Integer = 1 To (commandLineArgs.Count - 1)
                ' These messages go to the error log file under the startup folder or, once
                ' RECPATH= has been seen, under the new Pfad.
                Meldung("Command Line " & commandLineArgs(i), True, False)
                If InStr(UCase(commandLineArgs(i)), "RECPATH=") > 0 Then
                    ' The search is case-insensitive but the value keeps its case, so
                    ' "recpath=D:\rec\" gives Pfad "D:\rec\". No separator is added, so the value
                    ' must end with "\" for the later Pfad & filename joins.
                    Pfad = Mid(commandLineArgs(i), InStr(UCase(commandLineArgs(i)), "RECPATH=") + 8)
                    RECPATH = True
                End If
                If InStr(UCase(commandLineArgs(i)), "SETUP") > 0 Then
                    Nursetup = True
                    Exit For
                End If
            Next
        End If
        Meldung("CLpath " & RECPATH.ToString & " path=" & Application.StartupPath & "\", True, False)
        ' Without RECPATH=, a LocalPath.txt next to the program keeps Pfad in the startup folder.
        ' Otherwise two nested folders are created under ApplicationData when missing, and Pfad
        ' points into the inner one.
        If RECPATH = False Then
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\LocalPath.txt") Then
                Pfad = Application.StartupPath & "\"
            Else
                Pfad = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\"
                If Not System.IO.Directory.Exists(Pfad & "pelvovo") Then
                    MkDir(Pfad & "pelvovo")
                End If
                Pfad = Pfad & "pelvovo" & "\"
                If Not System.IO.Directory.Exists(Pfad & "pelvovo Recorder") Then
                    MkDir(Pfad & "pelvovo Recorder")
                End If
                Pfad = Pfad & "pelvovo Recorder" & "\"
            End If
        End If
        ' Only spaces at either end are removed.
        Pfad = LTRIM(RTRIM(Pfad))
        Meldung("Final Path= " & Pfad, True, False)
        LeseKonfig()
        ' In setup-only mode the timers stop and the Konfig form is shown on its own. This handler
        ' then pumps messages until other code clears Nursetup.
        If Nursetup Then
            SynchTimer.Enabled = False
            Blink.Enabled = False
            LinkCheck.Enabled = False
            Konfig.Text = Konfig.Text & " <RECORDING SETUP STAND ALONE>"
            Konfig.Show()
            MyBase.Hide()
            Do
                Application.DoEvents()
            Loop Until Nursetup = False
            Konfig.NotifyIcon1.Dispose()
            Application.DoEvents()
            ' After the tray icon is disposed, this busy loop waits until the second count is more
            ' than 2 past the start, for example from 10 to 13. If the minute rolls over, sekunden
            ' becomes 0, so a start at 58 ends at second 3 of the next minute.
            Dim wert As Boolean = False
            Dim datenzeit As Date = Date.Now
            Dim sekunden As Integer = datenzeit.Second
            Do
                datenzeit = Date.Now
                If datenzeit.Second >= sekunden Then
                    If Date.Now.Second - sekunden > 2 Then
                        wert = True
                    End If
                Else
                    sekunden = 0

                End If
            Loop Until wert = True
            ' End terminates the process, so none of the startup below runs in setup mode.
            Me.Dispose()

            End
        End If

        ' These calls run in every non-setup mode, before the mode split, so SoxCheck reads
        ' NativePCAP before the player branch sets it False.
        IPadapter()
        MapStoreDrive()

        Start_up()

        SoxCheck()
        ' Recorder mode runs only when neither Fileserv nor FileConvert is set.
        If Not Fileserv And Not FileConvert Then
            RepDelay = Date.Now
            NrRecLesen()

            SoapLaden()

            reconnect()
            LinkCheck.Enabled = True

            If Konfig.Syslog.Checked Then
                VerboseLog = True
            Else
                VerboseLog = False
            End If

            VersionLab.Text = Version & " " & Build

            MystorePath = Konfig.Storepath.Text
            ' The folder names are appended directly to Storepath, so Storepath must end with a
            ' separator. A value of one character or less skips folder creation.
            If Len(Konfig.Storepath.Text) > 1 Then
                Dim verzeichnis_Info As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "TMP")
                If Not verzeichnis_Info.Exists Then
                    verzeichnis_Info.Create()
                End If
                Dim verzeichnis_Info_1 As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "REC")
                If Not verzeichnis_Info_1.Exists Then
                    verzeichnis_Info_1.Create()
                End If
                Dim verzeichnis_Info_2 As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "DEL")
                If Not verzeichnis_Info_2.Exists Then
                    verzeichnis_Info_2.Create()
                End If
                Dim verzeichnis_Info_3 As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "NET")
                If Not verzeichnis_Info_3.Exists Then
                    verzeichnis_Info_3.Create()
                End If
                Dim verzeichnis_Info_4 As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "LOG")
                If Not verzeichnis_Info_4.Exists Then
                    verzeichnis_Info_4.Create()
                End If
            End If

            ' The seven columns are indexed 0 to 6. Other code matches column 4 (Root conf-ID)
            ' against companion file names, and reads column 6 (Dimension) through Val to decide
            ' whether a row is saved.
            ListView1.Items.Clear()
            With ListView1
                .Columns.Clear()
                .Items.Clear()
                .View = View.Details
                .Columns.Add("File", 330, HorizontalAlignment.Left)
                .Columns.Add("Time", 50, HorizontalAlignment.Left)
                .Columns.Add("Status", 60, HorizontalAlignment.Left)
                .Columns.Add("Path", 280, HorizontalAlignment.Left)
                .Columns.Add("Root conf-ID", 220, HorizontalAlignment.Left)
                .Columns.Add("Date", 80, HorizontalAlignment.Left)
                .Columns.Add("Dimension", 90, HorizontalAlignment.Left)
            End With

        Else
            ListView1.Items.Clear()
            With ListView1
                .Columns.Clear()
                .Items.Clear()
                .View = View.Details
                .Columns.Add("Player online ", 230, HorizontalAlignment.Left)
                .Columns.Add("since", 120, HorizontalAlignment.Left)
            End With
            ' Both flags may be set. The converter block then appends to the player text, giving
            ' "PLAYER SERVER CONVERTER MODE", and leaves Label17 and Panel6 visible. With
            ' FileConvert alone, "CONVERTER " is appended to whatever SysStatus already showed.
            If Fileserv Then
                PlayerServer.BackColor = Color.GreenYellow
                SysStatus.Text = "PLAYER SERVER "
                Label17.Visible = False
                Panel6.Visible = False
            End If
            If FileConvert Then
                PcapConverter.BackColor = Color.GreenYellow
                SysStatus.Text = SysStatus.Text & "CONVERTER "
                Label17.Visible = True
                Panel6.Visible = True
            End If

            SysStatus.Text = SysStatus.Text & "MODE"
            RECSTD.BackColor = Color.Gray
            REDRND.BackColor = Color.Gray
            RECTCR.BackColor = Color.Gray
            NoP2W.BackColor = Color.Gray
            NativePCAP = False
            CheckLabel.Visible = False
            PCont.Visible = False
            Label13.Visible = False
            Panel3.Visible = False
            Label10.Visible = False
            Panel1.Visible = False
            Label16.Visible = False
            Panel5.Visible = False
            ShowLic.Visible = False
            Label7.Visible = False
            Panel2.Visible = False
            Label3.BringToFront()
            Label1.BringToFront()
            Me.Icon = My.Resources.PlSRV
            Konfig.NotifyIcon1.Icon = My.Resources.PlSRV
        End If
        ' mainthread starts last in both modes, after the list columns and mode flags are set.
        mainthread.Start()

    End Sub

    ''' <summary>
    ''' Reruns the startup sequence without command-line parsing, MapStoreDrive or starting
    ''' mainthread. It has no error handler, so an exception reaches the caller. Only Fileserv
    ''' selects the player layout here, so FileConvert alone takes the recorder branch, and SoxCheck
    ''' runs only in that branch.
    ''' </summary>
    Public Sub Restart()
        Konfig.MaximumSize = New System.Drawing.Size(911, 706)
        LeseKonfig()

        IPadapter()

        Start_up()

        If Not Fileserv Then
            RepDelay = Date.Now
            NrRecLesen()
            SoxCheck()
            SoapLaden()

            reconnect()
            LinkCheck.Enabled = True

            If Konfig.Syslog.Checked Then
                VerboseLog = True
            Else
                VerboseLog = False
            End If

            VersionLab.Text = Version & " " & Build

            MystorePath = Konfig.Storepath.Text
            If Len(Konfig.Storepath.Text) > 1 Then
                Dim verzeichnis_Info As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "TMP")
                If Not verzeichnis_Info.Exists Then
                    verzeichnis_Info.Create()
                End If
                Dim verzeichnis_Info_1 As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "REC")
                If Not verzeichnis_Info_1.Exists Then
                    verzeichnis_Info_1.Create()
                End If
                Dim verzeichnis_Info_2 As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "DEL")
                If Not verzeichnis_Info_2.Exists Then
                    verzeichnis_Info_2.Create()
                End If
                Dim verzeichnis_Info_3 As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "NET")
                If Not verzeichnis_Info_3.Exists Then
                    verzeichnis_Info_3.Create()
                End If
                Dim verzeichnis_Info_4 As New System.IO.DirectoryInfo(Konfig.Storepath.Text & "LOG")
                If Not verzeichnis_Info_4.Exists Then
                    verzeichnis_Info_4.Create()
                End If
            End If

            ListView1.Items.Clear()
            With ListView1
                .Columns.Clear()
                .Items.Clear()
                .View = View.Details
                .Columns.Add("File", 330, HorizontalAlignment.Left)
                .Columns.Add("Time", 50, HorizontalAlignment.Left)
                .Columns.Add("Status", 60, HorizontalAlignment.Left)
                .Columns.Add("Path", 280, HorizontalAlignment.Left)
                .Columns.Add("Root conf-ID", 220, HorizontalAlignment.Left)
                .Columns.Add("Date", 80, HorizontalAlignment.Left)
                .Columns.Add("Dimension", 90, HorizontalAlignment.Left)
            End With
        Else
            ListView1.Items.Clear()
            With ListView1
                .Columns.Clear()
                .Items.Clear()
                .View = View.Details
                .Columns.Add("Player online ", 230, HorizontalAlignment.Left)
                .Columns.Add("since", 120, HorizontalAlignment.Left)
            End With

            PlayerServer.BackColor = Color.GreenYellow
            RECSTD.BackColor = Color.Gray
            REDRND.BackColor = Color.Gray
            RECTCR.BackColor = Color.Gray
            ' The status text is fixed here, unlike in RecStart_Load, so a set FileConvert flag is
            ' not shown.
            SysStatus.Text = "PLAYER SERVER MODE"
            CheckLabel.Visible = False
            PCont.Visible = False
            Label13.Visible = False
            Panel3.Visible = False
            Label10.Visible = False
            Panel1.Visible = False
            Label17.Visible = False
            Panel6.Visible = False
            Label16.Visible = False
            Panel5.Visible = False
            ShowLic.Visible = False
            Label7.Visible = False
            Panel2.Visible = False
            Label3.BringToFront()
            Label1.BringToFront()
            Me.Icon = My.Resources.PlSRV
            Konfig.NotifyIcon1.Icon = My.Resources.PlSRV
        End If

    End Sub


    ''' <summary>
    ''' Sets SoxFlag only when NativePCAP is off and sox.exe, lame.exe and the three DLLs are all in
    ''' the program folder. The first missing file is logged and ends the check, with SoxFlag False
    ''' and the mp3 controls left as they were.
    ''' </summary>
    Private Sub SoxCheck()
        Try
            ' The flag is reset first, so a failed check never keeps a True from an earlier call.
            SoxFlag = False
            If NativePCAP Then
                Exit Sub
            End If
            Dim di As New IO.DirectoryInfo(Application.StartupPath)
            Dim aryFi As IO.FileInfo() = di.GetFiles("sox.exe")
            If aryFi.Count = 0 Then
                Meldung("sox.exe not found", True, False)
                Exit Sub
            End If
            Dim aryFi1 As IO.FileInfo() = di.GetFiles("lame.exe")
            If aryFi1.Count = 0 Then
                Meldung("lame.exe not found", True, False)
                Exit Sub
            End If
            Dim aryFi2 As IO.FileInfo() = di.GetFiles("libgomp-1.dll")
            If aryFi2.Count = 0 Then
                Meldung("libgomp-1.dll not found", True, False)
                Exit Sub
            End If
            Dim aryFi3 As IO.FileInfo() = di.GetFiles("pthreadgc2.dll")
            If aryFi3.Count = 0 Then
                Meldung("pthreadgc2.dll not found", True, False)
                Exit Sub
            End If
            Dim aryFi4 As IO.FileInfo() = di.GetFiles("zlib1.dll")
            If aryFi4.Count = 0 Then
                Meldung("zlib1.dll not found", True, False)
                Exit Sub
            End If
            SoxFlag = True
            Meldung("convert to mp3", True, False)
            mp3Led.BackColor = Color.GreenYellow
            Konfig.mp3Led.BackColor = Color.GreenYellow
            Konfig.RBLeft.Enabled = True
            Konfig.RBRight.Enabled = True
            Konfig.ConvLeft.Enabled = True
            Konfig.ConvMono.Enabled = True
            Konfig.CTmp3.Enabled = True
            ' ConvLeft turns on both the left and mono LEDs. Otherwise the left LED is off and the
            ' mono LED follows ConvMono.
            If Konfig.ConvLeft.Checked Then
                LedLeft.BackColor = Color.GreenYellow
                LedMono.BackColor = Color.GreenYellow
            Else
                LedLeft.BackColor = Color.Gray
                If Konfig.ConvMono.Checked Then
                    LedMono.BackColor = Color.GreenYellow
                Else
                    LedMono.BackColor = Color.Gray
                End If
            End If


        Catch ex As Exception
            Meldung("error " & Err.ToString & " in sox/lame check", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Picks ActivPBX from the standby or primary address according to StbyPBXactiv and sets the
    ''' LED pair to match. RepStbActive becomes True only in standby with a non-empty StbyRep and
    ''' StbySWAP checked. In primary it is cleared under that same condition and is otherwise left
    ''' unchanged.
    ''' </summary>
    Public Sub actSTBPBXswitch()
        If StbyPBXactiv Then
            ActivPBX = Konfig.StbyPBX.Text
            LedActPBX.BackColor = Color.Gray
            LedStbPBX.BackColor = Color.GreenYellow
            If Konfig.StbyRep.Text <> "" And Konfig.StbySWAP.Checked Then
                RepStbActive = True
            Else
                RepStbActive = False
            End If
        Else
            ActivPBX = Konfig.PBXip.Text
            LedActPBX.BackColor = Color.GreenYellow
            LedStbPBX.BackColor = Color.Gray
            If Konfig.StbyRep.Text <> "" And Konfig.StbySWAP.Checked Then
                RepStbActive = False
            End If


        End If
    End Sub

    Public Sub SoapLaden()
        Dim pbxpass As String
        Dim pbxuser As String
        If Konfig.PBXip.Text = "" Then
            Exit Sub
        End If
        Try
            actSTBPBXswitch()
            If Konfig.PBXhttps.Checked Then
                htps = "s"
            Else
                htps = ""
            End If
            pbxUrl = "http" & htps & "://" & ActivPBX & "/PBX0/user.soap"
            If pbxUrl = "" Then
                Exit Sub
            End If
            pbxTimer = New myPBX(Me)
            pbxTimer.ConnectionGroupName = "timer"
            pbxTimer.PreAuthenticate = True
            pbxTimer.Timeout = 2000
            pbxTimer.Url = pbxUrl

            Dim myCertificateValidation As New CertificateOverride
            pbxuser = Konfig.PBXuser.Text
            pbxpass = Konfig.PBXpassw.Text

            ' ServerCertificateValidationCallback is a process-wide ServicePointManager setting,
            ' so this callback applies to every ServicePointManager-based HTTPS connection in the
            ' program, not only to pbxTimer.
            System.Net.ServicePointManager.ServerCertificateValidationCallback = _
       New System.Net.Security.RemoteCertificateValidationCallback(AddressOf myCertificateValidation.RemoteCertificateValidationCallback)
            pbxTimer.Credentials = New NetworkCredential(pbxuser, pbxpass, "")


        Catch ex As Exception
            ' SWfehler True also turns the software lamp red and sets RecLastMaster to "Software
            ' Error".
            Meldung("Starting SOAP connection fails", True, True)
        End Try
    End Sub

   

End Class
