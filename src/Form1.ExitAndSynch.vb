Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.Collections.ObjectModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the form, stops SynchTimer and builds Version from the product version, then reads the
    ''' setup and restores the window position. Under On Error Resume Next a failing step is skipped
    ''' and the rest still runs.
    ''' </summary>
    Private Sub LeseKonfig()
        On Error Resume Next
        Me.Hide()
        ShowInTaskbar = True
        Me.Width = 443
        Fensterbreite.BackgroundImage = My.Resources.MinAUF
        SynchTimer.Enabled = False
        MapCF = False
        Edition = "Recorder 2014"
        Version = "2014"
        Build = Application.ProductVersion
        Build = Mid(Build, 5, 3)
        If InStr(Build, ".") > 0 Then Build = " [" & Mid(Build, 1, InStr(Build, ".") - 1) & "]"
        Version = Version & " " & Build
        Konfig.SetupHeader.Text = "Voice Recorder Setup - version " & Version

        BildschirmErmitteln()

        ' If FileLen throws for a missing file, Resume Next skips the assignment, fl keeps its
        ' default 0, and a missing setup file is handled like an empty one.
        Dim fl As Long = FileLen(Pfad & "iRecorder_Setup.xml") ' check file length
        If fl = 0 Then
            SysStatus.Text = "No Setup Data found - run Setup" & Version
            GoTo nope
        End If

        SysStatus.Text = "Reading setup"
        Meldung("Reading Setup in path " & Pfad, True, False)
        Konfig.setup_lesen()
        SysStatus.Text = "Reading setup - done"
        Meldung("Reading Setup done", True, False)
nope:

        ' Runs whether or not setup was read, because both paths reach the label nope.
        Konfig.RestartMode()

        fl = FileLen(Pfad & "RecorderPos.txt") ' check file length
        If fl <> 0 Then
            Dim x1, y1 As Integer
            ' Closes channel 88 first, so a handle left open by an earlier run does not make
            ' FileOpen fail.
            FileClose(88)
            FileOpen(88, Pfad & "RecorderPos.txt", OpenMode.Input)
            x1 = Val(LineInput(88))
            y1 = Val(LineInput(88))
            ' Keeps the window at least 300 pixels inside the right edge of the first screen. With
            ' SchirmMaxX 1920, a saved x of 1800 becomes 1620.
            If x1 > SchirmMaxX - 300 Then
                x1 = SchirmMaxX - 300
            End If
            ' A y beyond the screen height is moved to 100 pixels above the bottom, and negative
            ' values become 1.
            If y1 > SchirmMaxY Then
                y1 = SchirmMaxY - 100
            End If
            If x1 < 0 Then x1 = 1
            If y1 < 0 Then y1 = 1
            Me.Location = New Point(x1, y1)
            FileClose(88)
        Else
            StartPosition = FormStartPosition.WindowsDefaultLocation
        End If

        SysStatus.Text = ""

    End Sub
    ''' <summary>
    ''' Logs the start with the recorder name if one is set. The InTask option starts the form
    ''' minimized; otherwise the form is shown and its paint messages are processed at once.
    ''' </summary>
    Private Sub Start_up() ' Start -----------------------------------------------------------------------------------------------------------
        On Error Resume Next

        Meldung("Recorder Start-up Version " & Version, True, False)
        If Konfig.Rname.Text = "" Then
            Meldung("Start - UP", True, False)
        Else
            Meldung("Start - UP " & Konfig.Rname.Text, True, False)
        End If

        If Konfig.InTask.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
        Else
            Me.Show()
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Stores the size of the first screen only, and LeseKonfig clamps the saved window position to
    ''' it.
    ''' </summary>
    Public Sub BildschirmErmitteln()
        On Error Resume Next
        Dim allSc As Screen()
        Dim anz0 As Integer
        allSc = Screen.AllScreens
        anz0 = allSc.Length ' Anzahl Screen
        Dim W0, H0, W1, H1 As Integer
        W0 = allSc(0).Bounds.Size.Width
        H0 = allSc(0).Bounds.Size.Height
        If anz0 = 2 Then
            W1 = allSc(1).Bounds.Size.Width
            H1 = allSc(0).Bounds.Size.Height
        End If
        SchirmMaxX = W0
        SchirmMaxY = H0
    End Sub

    Private Sub ExitBut_Click(sender As System.Object, _
                                     e As System.EventArgs) Handles ExitBut.Click ' TUTTO BENDEN ----
        SysStatus.Text = "terminating jobs - please wait...."
        ' With NoHalt set, only StopRequest is raised so that running work can stop first;
        ' otherwise the user is asked at once.
        If NoHalt Then
            StopRequest = True
        Else
            beenden()
        End If
    End Sub
    Private Sub beenden()
        ' The question is asked before error handling is turned on.
        Dim y = MsgBox("EXIT?", MsgBoxStyle.YesNo, "pelvovo Recording Tool")
        On Error Resume Next

        If pbxbroken = False And y = vbYes Then
            ' The PBX session is ended only on Yes, and only while the PBX link is not marked
            ' broken.
            pbxTimer.End(pbxSession) ' End session
        End If
        ' The window position is saved on either answer.
        F1_Pos_Retten()

        If y = vbYes Then
            Anhalten()
        Else
            SysStatus.Text = ""
        End If
        StopRequest = False
    End Sub
    ''' <summary>
    ''' Releases resources in order: tray icon, timer, counters unless Fileserv, log line, player
    ''' connections. It then waits about three seconds and ends the process with End.
    ''' </summary>
    Private Sub Anhalten()
        On Error Resume Next

        Konfig.NotifyIcon1.Dispose()
        SynchTimer.Enabled = False

        If Fileserv = False Then
            NrRecSchreiben() ' rec count
            If TCRec Then TabellenSichern()
        End If

        FileClose(99)
        FileOpen(99, Pfad & "iREC_Sys_Log.txt", OpenMode.Append, OpenAccess.ReadWrite)
        PrintLine(99, DateTime.Now & " User shut down")
        FileClose(99)

        Meldung("Shut down", True, False)

        CloseAdapter()
        Application.DoEvents()
        Dim weiter As Boolean = False
        Dim time As DateTime = DateTime.Now
        Dim sekunden As Integer = time.Second
        ' The loop waits until the second has moved more than 2 past the start. Starting at second
        ' 10, it ends at second 13. When the minute wraps, the second becomes smaller than
        ' sekunden, so sekunden is reset to 0. Starting at 58, it ends at second 3.
        Do
            time = DateTime.Now
            If time.Second >= sekunden Then
                If System.DateTime.Now.Second - sekunden > 2 Then weiter = True
            Else
                sekunden = 0
            End If
        Loop Until weiter = True
        End
    End Sub
    Private Sub CloseAdapter() '
        Try
            ' Iterates over a copy from ToArray, so changes to PlayerConnections during closing do
            ' not break the loop.
            For Each conn As Connection In PlayerConnections.ToArray() ' close each player's connection
                conn.stream.Close()
            Next
            ' While reclin is red, the streams are closed but the listening server is left
            ' running.
            If reclin.BackColor = Color.Red Then
                Exit Sub
            End If
            server.Stop()
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in Closing Player Port routine", True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The first line is the row count from TCF(0,0), followed by rows 1 to that count with columns
    ''' 0 and 1. A count of 0 writes only the header line.
    ''' </summary>
    Private Sub TabellenSichern()
        On Error Resume Next
        Dim x As Integer
        FileClose(79)
        FileOpen(79, Pfad & "iRec_TCF_CNT.text", OpenMode.Output)
        PrintLine(79, TCF(0, 0))
        For x = 1 To Val(TCF(0, 0))
            PrintLine(79, TCF(x, 0), TCF(x, 1))
        Next
        FileClose(79)
    End Sub
    Private Sub NrRecSchreiben()
        On Error Resume Next
        FileClose(78)
        FileOpen(78, Pfad & "iRec_Rec_CNT.text", OpenMode.Output)
        PrintLine(78, TotRec.Text)
        FileClose(78)
    End Sub
    ''' <summary>
    ''' Pads to seven digits, so 42 shows as "0000042". If the file cannot be read, Resume Next
    ''' leaves recCount at 0.
    ''' </summary>
    Private Sub NrRecLesen()
        On Error Resume Next
        Dim recCount As Long
        FileClose(78)
        FileOpen(78, Pfad & "iRec_Rec_CNT.text", OpenMode.Input)
        recCount = Val(LineInput(78))
        FileClose(78)
        TotRec.Text = recCount.ToString("0000000")
    End Sub

    Private Sub GoKonfig_Click(sender As System.Object, _
                               e As System.EventArgs) Handles GoKonfig.Click ' Config ----
        On Error Resume Next
        ' A set PlayerPW shows the password box instead of opening setup; PWTB_KeyPress does the
        ' check.
        If Konfig.PlayerPW.Text <> "" Then
            PWTB.Visible = True
            PLabel1.Visible = True
            PWTB.Focus()
        Else
            If Fileserv = False Then SysStatus.Text = "SETUP - SYSTEM IN HOLD"
            ' Holds the main loop while setup is open, places Konfig over this form and clears
            ' UserSchluessel, which AESver uses for its key.
            SynchTimer.Enabled = False
            Konfig.Location = New Point(Location.X, Location.Y)
            Application.DoEvents()
            UserSchluessel = ""
            Konfig.Show()
        End If
    End Sub
    Private Sub PWTB_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles PWTB.KeyPress
        Try
            ' On Enter, the box is hidden and setup opens only on an exact match. The typed text
            ' is cleared either way.
            If e.KeyChar = ChrW(Keys.Enter) Then
                PWTB.Visible = False
                PLabel1.Visible = False
                If PWTB.Text = Konfig.PlayerPW.Text Then
                    Konfig.Location = New Point(Location.X, Location.Y)
                    Application.DoEvents()
                    Konfig.Show()
                End If
                PWTB.Text = ""
            End If
            ' Escape hides the box without any check.
            If e.KeyChar = ChrW(Keys.Escape) Then
                PWTB.Visible = False
                PLabel1.Visible = False
            End If
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in KeyPress routine", True, True)
        End Try
    End Sub

    Private Sub RHeader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RHeader.MouseDown
        ' Stores the negative grab point within the header, shifted by the header's position in
        ' the form, so MouseMove can keep that point under the cursor.
        mouseOffset = New Point(-e.X - RHeader.Left, -e.Y - RHeader.Top)
    End Sub

    Private Sub RHeader_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RHeader.MouseMove
        ' Moves only while the left button is held. The form goes to the cursor position plus the
        ' stored offset.
        If e.Button = MouseButtons.Left Then
            Dim tmp As Point = Control.MousePosition
            tmp.Offset(mouseOffset.X, mouseOffset.Y)
            Location = tmp
        End If
    End Sub

    ''' <summary>
    ''' The key is the MD5 hash of a passphrase, which gives 16 bytes. A non-empty UserSchluessel
    ''' replaces the fixed passphrase with the user key between a fixed prefix and suffix. The
    ''' result is Base64 of a fresh random IV followed by the ciphertext. On any exception the input
    ''' comes back unchanged.
    ''' </summary>
    Public Function AESver(ByVal Text As String)
        Try
            Dim MyEncodet As String = "KEY_PASSPHRASE_PLACEHOLDER"
            If UserSchluessel <> "" Then MyEncodet = "LTo" & UserSchluessel & "x14"
            Dim cry As RijndaelManaged = New RijndaelManaged()
            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
            Dim key As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(MyEncodet))
            md5.Clear()
            cry.Key = key
            cry.GenerateIV()
            Dim iv As Byte() = cry.IV
            Dim memoryStream As MemoryStream = New MemoryStream()
            ' The IV is written ahead of the ciphertext, which is where AESent reads its first 16
            ' bytes from.
            memoryStream.Write(iv, 0, iv.Length)
            Dim cryptoStream As CryptoStream = New CryptoStream(memoryStream, cry.CreateEncryptor(), CryptoStreamMode.Write)
            Dim bytes() As Byte = Encoding.UTF8.GetBytes(Text)
            cryptoStream.Write(bytes, 0, bytes.Length)
            cryptoStream.FlushFinalBlock()
            bytes = memoryStream.ToArray()
            Text = Convert.ToBase64String(bytes)
            cryptoStream.Close()
            cry.Clear()
            Return Text
        Catch ex As Exception
            Return Text
        End Try
    End Function
    ''' <summary>
    ''' Decrypts a file whose content is Base64 text from AESver, in place. The plain bytes go to a
    ''' ".x" temporary file, the original is deleted, and the temporary file is renamed to the
    ''' original name.
    ''' </summary>
    Private Function Audioentschl(ByVal encPath As String)
        Dim fehlerort As Integer = 0
        Try
            Dim filename As String = encPath & ".x"
            Dim bareName As String = encPath
            ' Drops leading characters until no backslash remains: "C:\rec\a.wav" gives "a.wav".
            ' RenameFile needs a bare name. A name without a backslash still loses its first
            ' character.
            Do
                bareName = Mid(bareName, 2, 170)
            Loop While InStr(bareName, "\") <> 0
            Dim txt As String = My.Computer.FileSystem.ReadAllText(encPath)
            txt = AESent(txt)
            If AESnoGo Then Return False ' not decrypted: the file stays as it is
            ' Code page 1252 maps each character to one byte again.
            Dim data As Byte() = System.Text.Encoding.GetEncoding(1252).GetBytes(txt)
            My.Computer.FileSystem.WriteAllBytes(filename, data, False)
            fehlerort = 1
            My.Computer.FileSystem.DeleteFile(encPath)
            fehlerort = 2
            My.Computer.FileSystem.RenameFile(filename, bareName)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Always uses the fixed passphrase, never UserSchluessel. The first 16 bytes are the IV and
    ''' the rest is decrypted in one Read. On failure AESnoGo is set and the input comes back
    ''' unchanged, so callers must test AESnoGo, as Audioentschl does.
    ''' </summary>
    Public Function AESent(ByVal Text As String)
        AESnoGo = False
        Try
            Dim cry As RijndaelManaged = New RijndaelManaged()
            Dim blocksLength As Integer = 16
            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
            Dim key As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes("KEY_PASSPHRASE_PLACEHOLDER"))
            md5.Clear()
            Dim bytes() As Byte = Convert.FromBase64String(Text)
            Dim memoryStream As MemoryStream = New MemoryStream(bytes)
            Dim iv(15) As Byte
            memoryStream.Read(iv, 0, blocksLength)
            cry.IV = iv
            cry.Key = key
            Dim cryptoStream As CryptoStream = New CryptoStream(memoryStream, cry.CreateDecryptor(), CryptoStreamMode.Read)
            Dim buffer(CInt(memoryStream.Length - blocksLength)) As Byte
            Dim decryptedLength As Integer = cryptoStream.Read(buffer, 0, buffer.Length)
            Text = Encoding.UTF8.GetString(buffer, 0, decryptedLength)
            cryptoStream.Close()
            cry.Clear()
            Return Text
        Catch ex As Exception
            AESnoGo = True
            Return Text
        End Try
    End Function

    ''' <summary>
    ''' While FileConvert is set, each tick only scans for files and then re-enables the timer.
    ''' </summary>
    Private Sub SynchTimer_Tick(sender As System.Object, e As System.EventArgs) Handles SynchTimer.Tick
        NrPlayer.Text = PlayerConnections.Count.ToString ' count players

        If FileConvert Then
            If DateiSucheSperren = False Then DateiDurchforsten()  ' file conversion has priority
            GoTo ganz
        End If
        ' The timer stays off during the body, so DoEvents and long waits cannot start a second
        ' tick. The label ganz switches it back on.
        SynchTimer.Enabled = False
        If DemoMode Then
            ' DEMO TIMEOUT
            If DemoMode = False Then
                SysStatus.Text = "SOAP connection up again"
                Meldung("SOAP connection up again", True, False)
            End If
            ' Counts ticks in demo mode. Tick 12 logs a warning, and above 240 a message box is
            ' shown and the program ends.
            DemoCNT = DemoCNT + 1
            If DemoCNT = 12 Then Meldung("Recorder in Demo Mode!", True, False)
            If DemoCNT > 240 Then
                Meldung("Recorder Stop - Demo Mode!", True, True)
                Setuplamp.BackColor = Color.Red
                Dim text1 As MsgBoxResult
                Dim text2 As String
                text2 = "Voice Recorder" & Chr(13) & Chr(10) & "DEMO TIMEOUT" & Chr(13) & Chr(10)
                text1 = MsgBox(text2, MsgBoxStyle.OkOnly, "Info - pelvovo VoiceRecorder")
                End
            End If
        Else
            Try
                ' An Echo result of 0 is only logged. An exception switches between the main and
                ' standby PBX; the switch goes to standby only if StbyPBX is set. A new SOAP
                ' session is then opened.
                Echoresult = pbxTimer.Echo(pbxSession, pbxKey)
                If Echoresult = 0 Then
                    SysStatus.Text = "SOAP connection fails"
                    Meldung("SOAP connection fails ", True, False)
                End If
            Catch err As Exception
                SysStatus.Text = "Echo to SOAP connection fails"
                Meldung("Echo to SOAP connection fails ", True, False)
                ' STB PBX checking starts here -----------------------------
                If StbyPBXactiv Then
                    StbyPBXactiv = False
                Else
                    If Konfig.StbyPBX.Text <> "" Then StbyPBXactiv = True
                End If
                actSTBPBXswitch() ' activate Standby PBX
                SoapLaden() ' new SOAP session
                If Konfig.StbyPBX.Text <> "" And Konfig.StbyPCAP.Checked Then CFstatus()
            End Try
        End If
        If StartUpFase Then
            HealthCheck()
            ' During startup, the health check runs on every tick and the master alert on every
            ' fifth: HealthPointer counts 1 to 5, then resets to 0 and checks.
            HealthPointer = HealthPointer + 1
            If HealthPointer > 4 Then
                HealthPointer = 0
                CheckMasterAlert()
            End If
            GoTo ganz ' HEADER Advisings
        End If

        Try
            ' A four-digit tick counter. After 9999 the same tick sets "0001".
            AccCNT.Text = (Val(AccCNT.Text) + 1).ToString("0000")
            If Val(AccCNT.Text) > 9998 Then AccCNT.Text = "0001"
            ' Only the two startup texts are turned into Normal Operation; failure texts stay
            ' until something else replaces them.
            If SysStatus.Text <> "Normal Operation" Then
                If SysStatus.Text = "Startup to Normal Operation" Then SysStatus.Text = "Normal Operation"
                If SysStatus.Text = "try to start up" Then SysStatus.Text = "Normal Operation"
            End If
            ' Old records are pruned at most once per calendar day.
            If MyActDay <> DateTime.Now.Day Then
                MyActDay = DateTime.Now.Day
                speichertiefe()
            End If
            NPcapCheck()
            CheckMasterAlert()
            CheckFileDelete()
        Catch ex As Exception
            Meldung("Error in Mainloop. Error " & Err.Number.ToString, True, True)
        End Try
ganz:
        SynchTimer.Enabled = True
    End Sub

    Public Sub CheckFileDelete()
        Try
            Dim dir As New DirectoryInfo(Konfig.Storepath.Text & "DEL\")
            Dim files As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Konfig.Storepath.Text & "DEL\")
            ' Exits on an empty folder before sortedFiles(0) is read.
            If files.Count = 0 Then Exit Sub
            Dim allFiles As FileInfo() = dir.GetFiles("*.*") ' get all files
            Dim sortedFiles As IOrderedEnumerable(Of FileInfo) = allFiles.OrderBy(Function(f) f.LastWriteTime) ' order them by writetime
            Dim dotPos As Integer = 1
            Dim RecID As String = sortedFiles(0).Name
            Dim OffRec As String = RecID
            Dim playerIPa As String
            If InStr(RecID, "&") > 0 Then
                playerIPa = Mid(RecID, 1, InStr(RecID, "&") - 1)
            Else
                playerIPa = "Unknown"
            End If
            ' pinzettieren
            Do
                RecID = Mid(RecID, 2, 99)
            Loop While InStr(RecID, "_") <> 0
            dotPos = InStr(RecID, ".") ' take off file extension
            If dotPos > 0 Then RecID = Mid(RecID, 1, dotPos - 1)

            If Konfig.NoSynch.Checked = False Then
                If InStr(RecID, "-") > 0 Then RecID = Mid(RecID, 1, InStr(RecID, "-") - 1) ' remove timeslot

                Dim tx As Double = DateAndTime.Timer
                ' Waits at most about 5 seconds for RepRekur to clear, then clears it and reports.
                ' A negative difference after midnight restarts the window.
                Do
                    System.Windows.Forms.Application.DoEvents() ' events bearbeiten
                    If Val(DateAndTime.Timer) - Val(tx) > 5 Then RepRekur = False ' ueberschwimmung abwehren
                    If Val(DateAndTime.Timer) - Val(tx) < 0 Then tx = DateAndTime.Timer ' neuer Anlauf
                Loop While RepRekur = True
                ReportingT(RecID & "&path=")
                Meldung("Reporting Delete Request from Player: " & playerIPa & " Record: " & OffRec, True, False)
            End If
            ' The request file is deleted after reporting, and also when NoSynch skips the
            ' reporting.
            My.Computer.FileSystem.DeleteFile(Konfig.Storepath.Text & "DEL\" & OffRec)

        Catch er As Exception
            Meldung("Error in Reporting File delete " & Err.Number.ToString, True, False)
        End Try
    End Sub

End Class
