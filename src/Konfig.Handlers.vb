' Event handlers for the setup form. They build the slave list view, keep the derived path and URL
' preview boxes in step with the fields they combine, switch password masking, map and unmap
' network drives, and either save or drop the settings. Saving goes through setup_speichern, with
' a prompt for the old player password when that password has changed; after that Form1's flags
' are reset and Form1.Restart runs, while SaveStop instead waits about three seconds and ends the
' process. Slave rows are edited through the Sname…Sto fields: FelderAusTabelle copies the
' selected row into them and Sadd_Click writes them back or appends a new row. The real slave
' password is kept in the Tag of column 3, and the visible text shows only "****".
Imports System.IO

Partial Public Class Konfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the slave view's twelve columns and sets the slaves lamp on Form1 to gray.
    ''' Sadd_Click and FelderAusTabelle address sub-items by index 0 to 11, so the last, zero-width
    ''' column must stay in place or index 11 is lost. Exceptions are swallowed, so a failure
    ''' part-way leaves a partly built header.
    ''' </summary>
    Public Sub Slaveladen()

        Try
            Form1.SlavesLamp.BackColor = Color.Gray
            SlaveView.Items.Clear()
            With SlaveView
                .Columns.Clear()
                .Items.Clear()
                .View = View.Details

                .Columns.Add("Name", 100, HorizontalAlignment.Left)
                .Columns.Add("IP-Add.", 100, HorizontalAlignment.Left)
                .Columns.Add("User", 50, HorizontalAlignment.Left)
                .Columns.Add("Password", 50, HorizontalAlignment.Left)
                .Columns.Add("Path", 150, HorizontalAlignment.Left)
                .Columns.Add("https", 35, HorizontalAlignment.Left)
                .Columns.Add("Intervall", 50, HorizontalAlignment.Left)
                .Columns.Add("from", 50, HorizontalAlignment.Left)
                .Columns.Add("to", 50, HorizontalAlignment.Left)
                .Columns.Add("Last", 50, HorizontalAlignment.Left)
                .Columns.Add("Error", 150, HorizontalAlignment.Left)
                .Columns.Add("", 0, HorizontalAlignment.Left)

            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Arms Form1.SynchTimer, sets StartUpFase and shows Last20 only when Form1.Fileserv is False.
    ''' When Fileserv is True, the timer is enabled only if FileConvert is True, and otherwise
    ''' nothing changes.
    ''' </summary>
    Public Sub RestartMode()
        If Form1.Fileserv = False Then 'nur wenn kein Server der die Timer braucht
            Form1.Meldung("Timer armed", False, False)
            Form1.StartUpFase = True
            Form1.SynchTimer.Enabled = True
            Form1.Last20.Visible = True
        ElseIf Form1.FileConvert = True Then
            Form1.SynchTimer.Enabled = True
        End If

    End Sub

    Private Sub ExitSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitSave.Click

        Dim psw As String

        ' Form1.VerboseLog takes the Syslog checkbox state directly, before any save is attempted.
        If Syslog.Checked Then
            Form1.VerboseLog = True
        Else
            Form1.VerboseLog = False
        End If
        ' Val yields 0 for empty or non-numeric text, so "", "abc" and "1" all become "2"; the
        ' lowest stored value is 2.
        If Val(AutoClear.Text) < 2 Then AutoClear.Text = "2"
        ' A bare drive letter gets a colon, for example "x" becomes "X:". It is skipped when
        ' AutoDetect is checked, which leaves "Auto" untouched.
        If AutoDetect.Checked = False And InStr(NWDisk.Text, ":") = 0 Then NWDisk.Text = UCase(NWDisk.Text) + ":"
        ' PlPW holds the player password known before editing, so any difference from the textbox
        ' means the user is changing it.
        If PlPW <> PlayerPW.Text Then 'dann wird Spielerkennwort geändert
            If PlPW = "" Then 'keine Passwortabfrage nötig, da vorher noch keines existierte
                setup_speichern()
                Me.Hide()
            Else
                ' The old password is asked for at the form's position. A wrong answer hides the
                ' form without calling setup_speichern and re-arms the timers through RestartMode.
                psw = InputBox("Before changing the Playerpassword you have to enter the old one!", "Password Verify", "", Me.Location.X, Me.Location.Y)
                If psw <> PlPW Then
                    MsgBox("Wrong Player Password, Setup will noy be saved!", , "Security Warning!")
                    Me.Hide()
                    RestartMode()
                Else
                    setup_speichern()
                    Me.Hide()
                End If
            End If
        Else
            ' Only the unchanged-password branch also hides Form1.PWTB.
            setup_speichern()
            Form1.PWTB.Visible = False
            Me.Hide()
        End If
        ' Runs after every branch, including the one where the password check failed and nothing
        ' was saved, so Form1 is always reset and restarted here.
        Form1.HJpointer = 0
        Form1.StartUpFase = True
        Form1.Nursetup = False
        Form1.Restart()

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Form1.CFstatus()

    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a failed directory creation pass silently on to the next step.
    ''' Form1.StoreRoot is updated right away, before the setup is saved.
    ''' </summary>
    Private Sub SetStorePath_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetStorePath.Click
        On Error Resume Next
        Dim Dresult As DialogResult = FolderBrowserDialog1.ShowDialog
        If Dresult = DialogResult.OK Then
            Storepath.Text = FolderBrowserDialog1.SelectedPath
            ' Mid at position Len reads the last character. A missing backslash is added so
            ' "D:\Data" becomes "D:\Data\" and the subfolders below resolve to "D:\Data\TMP",
            ' "D:\Data\REC" and "D:\Data\DEL".
            If Mid(Storepath.Text, Len(Storepath.Text), 1) <> "\" Then Storepath.Text = Storepath.Text + "\"
            Form1.StoreRoot = Storepath.Text
            Dim di As New IO.DirectoryInfo(Storepath.Text + "TMP")
            If Not di.Exists Then
                di.Create()
            End If

            Dim di2 As New IO.DirectoryInfo(Storepath.Text + "REC")
            If Not di2.Exists Then
                di2.Create()
            End If

            Dim di3 As New IO.DirectoryInfo(Storepath.Text + "DEL")
            If Not di3.Exists Then
                di3.Create()
            End If

        End If
    End Sub

    Private Sub HTTPS_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HTTPS.CheckedChanged
        If REStorePath.Text <> "" Then
            ResPath.Text = REStorePath.Text + CFpath.Text
        Else
            ResPath.Text = IPAddr.Text + "" + CFpath.Text
            If ResPath.Text <> "" Then
                If Mid(ResPath.Text, Len(ResPath.Text), 1) <> "/" Then
                    ResPath.Text = ResPath.Text + "/"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The ResPath and RESTCRPath logic here is repeated word for word in the CFpath and
    ''' REStorePath handlers, so a change to one must be mirrored in all three.
    ''' </summary>
    Private Sub IPAddr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IPAddr.TextChanged
        If REStorePath.Text <> "" Then
            ResPath.Text = REStorePath.Text + CFpath.Text
        Else
            ResPath.Text = IPAddr.Text + "" + CFpath.Text
            If ResPath.Text <> "" Then
                If Mid(ResPath.Text, Len(ResPath.Text), 1) <> "/" Then
                    ResPath.Text = ResPath.Text + "/"
                End If
            End If
        End If
        If REStorePath.Text <> "" Then
            RESTCRPath.Text = REStorePath.Text + TCRPath.Text
        Else
            RESTCRPath.Text = "http" + Hts + "://" + IPAddr.Text + "" + TCRPath.Text
            If RESTCRPath.Text <> "" Then
                If Mid(RESTCRPath.Text, Len(RESTCRPath.Text), 1) <> "/" Then
                    RESTCRPath.Text = RESTCRPath.Text + "/"
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same recomputation as IPAddr_TextChanged, triggered by edits to CFpath.
    ''' </summary>
    Private Sub CFpath_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CFpath.TextChanged
        If REStorePath.Text <> "" Then
            ResPath.Text = REStorePath.Text + CFpath.Text
        Else
            ResPath.Text = IPAddr.Text + "" + CFpath.Text
            If ResPath.Text <> "" Then
                If Mid(ResPath.Text, Len(ResPath.Text), 1) <> "/" Then
                    ResPath.Text = ResPath.Text + "/"
                End If
            End If
        End If
        If REStorePath.Text <> "" Then
            RESTCRPath.Text = REStorePath.Text + TCRPath.Text
        Else
            RESTCRPath.Text = "http" + Hts + "://" + IPAddr.Text + "" + TCRPath.Text
            If RESTCRPath.Text <> "" Then
                If Mid(RESTCRPath.Text, Len(RESTCRPath.Text), 1) <> "/" Then
                    RESTCRPath.Text = RESTCRPath.Text + "/"
                End If

            End If
        End If


    End Sub

    Private Sub AutoDetect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoDetect.CheckedChanged
        If AutoDetect.Checked Then
            NWDisk.Text = "Auto"
        Else
            NWDisk.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same recomputation, triggered by REStorePath. Clearing it switches both previews back to the
    ''' IP-based form.
    ''' </summary>
    Private Sub REStorePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles REStorePath.TextChanged
        If REStorePath.Text <> "" Then
            ResPath.Text = REStorePath.Text + CFpath.Text
        Else
            ResPath.Text = IPAddr.Text + "" + CFpath.Text
            If ResPath.Text <> "" Then
                If Mid(ResPath.Text, Len(ResPath.Text), 1) <> "/" Then
                    ResPath.Text = ResPath.Text + "/"
                End If
            End If
        End If
        If REStorePath.Text <> "" Then
            RESTCRPath.Text = REStorePath.Text + TCRPath.Text
        Else
            RESTCRPath.Text = "http" + Hts + "://" + IPAddr.Text + "" + TCRPath.Text
            If RESTCRPath.Text <> "" Then
                If Mid(RESTCRPath.Text, Len(RESTCRPath.Text), 1) <> "/" Then
                    RESTCRPath.Text = RESTCRPath.Text + "/"
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike SetStorePath, this only adds the trailing backslash. It creates no subfolders and
    ''' does not touch Form1.StoreRoot.
    ''' </summary>
    Private Sub CDRSetStorePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CDRSetStorePath.Click
        Dim Dresult As DialogResult = FolderBrowserDialog1.ShowDialog
        If Dresult = DialogResult.OK Then
            CDRStorepath.Text = FolderBrowserDialog1.SelectedPath
            If Mid(CDRStorepath.Text, Len(CDRStorepath.Text), 1) <> "\" Then CDRStorepath.Text = CDRStorepath.Text + "\"
        End If
    End Sub

    ''' <summary>
    ''' The form opens at Form1's location. Form1.GetAvailNWdrives is called before MyDrives is
    ''' read, and only non-empty entries at indices 1 to 22 reach the drive list.
    ''' </summary>
    Private Sub Konfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Build.Text = Form1.Build
        Me.Location = New Point(Form1.Location.X, Form1.Location.Y)
        Form1.GetAvailNWdrives()
        NWDrives.Items.Clear()
        For i As Integer = 1 To 22
            If MyDrives(i) <> "" Then NWDrives.Items.Add(MyDrives(i))
        Next
    End Sub


    ''' <summary>
    ''' Leaves without setup_speichern and without Form1.Restart; it only re-arms the timers and
    ''' clears the status text.
    ''' </summary>
    Private Sub ExitNoSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitNoSave.Click
        Me.Hide()
        RestartMode()
        Form1.SysStatus.Text = ""
        Form1.Nursetup = False
    End Sub

    Private Sub RepIPadr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepIPadr.TextChanged
        RepPres()
    End Sub
    Private Sub RepPres()
        If RepHttps.Checked Then
            RepRes.Text = "https://"
        Else
            RepRes.Text = "http://"
        End If
        RepRes.Text = RepRes.Text + RepIPadr.Text + RepPath.Text

    End Sub

    Private Sub RepHttps_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepHttps.CheckedChanged
        RepPres()
    End Sub

    Private Sub RepPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPath.TextChanged
        RepPres()
    End Sub

    ''' <summary>
    ''' The page anchor is the selected tab's caption, so renaming a tab changes which help section
    ''' opens.
    ''' </summary>
    Private Sub Setup_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Setup_Help.Click
        On Error Resume Next
        Dim page As String = Tabcntrl.SelectedTab.Text

        Dim url As String = "http://wiki.vendor.example/index.php?title=Reference10:Voice_Recorder/Setup#" + Tabcntrl.SelectedTab.Text
        Form1.OpenWithSystem(url)

    End Sub

    ''' <summary>
    ''' Overwrites RESTCRPath with the raw TCRPath text, without host or scheme. The full form comes
    ''' back only when IPAddr, CFpath or REStorePath next changes.
    ''' </summary>
    Private Sub TCRPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCRPath.TextChanged
        RESTCRPath.Text = TCRPath.Text
    End Sub

    Private Sub TabControl1_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles Tabcntrl.Selected

    End Sub

    ''' <summary>
    ''' TCRec and RNDon exclude each other. Unchecking the other box fires its handler, but that
    ''' handler acts only on Checked, so the two do not loop.
    ''' </summary>
    Private Sub TCRec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCRec.CheckedChanged
        If TCRec.Checked Then RNDon.Checked = False
    End Sub

    Private Sub RNDon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RNDon.CheckedChanged
        If RNDon.Checked Then TCRec.Checked = False
    End Sub

    ''' <summary>
    ''' Runs the same validation and save steps as ExitSave_Click, but it ends the application
    ''' instead of restarting Form1.
    ''' </summary>
    Private Sub SaveStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveStop.Click

        If Syslog.Checked Then
            Form1.VerboseLog = True
        Else
            Form1.VerboseLog = False
        End If
        If Val(AutoClear.Text) < 2 Then AutoClear.Text = "2"
        If AutoDetect.Checked = False And InStr(NWDisk.Text, ":") = 0 Then NWDisk.Text = UCase(NWDisk.Text) + ":"

        If PlPW <> PlayerPW.Text Then 'dann wird Spielerkennwort geändert
            If PlPW = "" Then 'keine Passwortabfrage nötig, da vorher noch keines existierte
                setup_speichern()
                Me.Hide()
            Else
                Dim psw As String = InputBox("Before changing the Playerpassword you have to enter the old one!", "Password Verify", "", Me.Location.X, Me.Location.Y)
                If psw <> PlPW Then
                    MsgBox("Wrong Player Password, Setup will noy be saved!", , "Security Warning!")
                    Me.Hide()
                    RestartMode()
                Else
                    setup_speichern()
                    Me.Hide()
                End If
            End If
        Else
            setup_speichern()
            Form1.PWTB.Visible = False
            Me.Hide()
        End If
        Form1.Nursetup = False
        ' The tray icon is disposed and pending messages are processed so the icon disappears
        ' before the process ends.
        Me.NotifyIcon1.Dispose()
        Application.DoEvents()
        Dim abort As Boolean = False
        ' Spins until the wall-clock second has moved more than 2 past the start. Starting at
        ' second 10, it exits at 13. Starting at 58, the wrap to 0 resets si to 0, and it exits at
        ' second 3.
        Dim si As Integer = Now.Second

        Do
            If Now.Second >= si Then
                If Now.Second - si > 2 Then abort = True
            Else
                si = 0
            End If
        Loop Until abort

        Me.Dispose()
        End

    End Sub

    ''' <summary>
    ''' Opens the settings folder: an application-data subfolder by default, or the startup folder
    ''' when OwnDir is checked. On Unix the path's backslashes become slashes and it goes to
    ''' OpenWithSystem; elsewhere Explorer is started through Shell.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim Path As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\pelvovo\pelvovo Recorder"
        If OwnDir.Checked Then Path = Application.StartupPath
        If Environment.OSVersion.Platform = PlatformID.Unix Then Form1.OpenWithSystem(Replace(Path, "\", "/")) Else Shell("Explorer " + Path, AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Sinterval becomes four digits ("15" gives "0015"). From and to are clamped at 2359 and
    ''' padded, so "730" gives "0730" and "2500" gives "2359". Exceptions are swallowed, leaving the
    ''' row unchanged or not added.
    ''' </summary>
    Private Sub Sadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sadd.Click

        Try
            Sinterval.Text = Val(Sinterval.Text).ToString("0000")
            Dim f, t As Integer
            f = Val(Sfrom.Text)
            t = Val(Sto.Text)
            If f > 2359 Then f = 2359
            If t > 2359 Then t = 2359
            Sfrom.Text = f.ToString("0000")
            Sto.Text = t.ToString("0000")
            ' -1 means append a new row; a selected index means overwrite that row.
            Dim antwort As Integer = -1
            If SlaveView.Items.Count > 0 Then
                If SlaveView.SelectedIndices.Count > 0 Then antwort = SlaveView.SelectedIndices(0)
            End If

            If antwort >= 0 Then
                SlaveView.Items(antwort).SubItems(0).Text = Sname.Text
                SlaveView.Items(antwort).SubItems(1).Text = Sipadd.Text
                SlaveView.Items(antwort).SubItems(2).Text = Suser.Text
                ' The real password goes into the Tag of column 3 while the cell text is masked,
                ' and FelderAusTabelle reads it back from that Tag.
                SlaveView.Items(antwort).SubItems(3).Tag = SPW.Text
                SlaveView.Items(antwort).SubItems(3).Text = "****"
                SlaveView.Items(antwort).SubItems(4).Text = SPath.Text
                If SlaveHTTPS.Checked Then SlaveView.Items(antwort).SubItems(5).Text = "ON" Else SlaveView.Items(antwort).SubItems(5).Text = "OFF"
                SlaveView.Items(antwort).SubItems(6).Text = Sinterval.Text
                SlaveView.Items(antwort).SubItems(7).Text = Sfrom.Text
                SlaveView.Items(antwort).SubItems(8).Text = Sto.Text
                SlaveView.Items(antwort).SubItems(9).Text = ""
                SlaveView.Items(antwort).SubItems(10).Text = ""
                SlaveView.Items(antwort).SubItems(11).Text = ""
            Else
                ' Upper bound 11 gives twelve strings, one per column built in Slaveladen.
                Dim neu(11) As String ' Array

                neu(0) = Sname.Text
                neu(1) = Sipadd.Text
                neu(2) = Suser.Text
                neu(3) = "****"
                neu(4) = SPath.Text
                If SlaveHTTPS.Checked Then neu(5) = "ON" Else neu(5) = "OFF"
                neu(6) = Sinterval.Text
                neu(7) = Sfrom.Text
                neu(8) = Sto.Text
                neu(9) = ""
                neu(10) = ""
                neu(11) = ""

                SlaveView.Items.Add(New ListViewItem(neu))
                ' Set after Add because the string-array constructor fills only cell texts, not
                ' Tags.
                SlaveView.Items(SlaveView.Items.Count - 1).SubItems(3).Tag = SPW.Text
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' When rows exist but none is selected, SelectedIndices(0) throws and the Catch resets the
    ''' button to "Add". The button reads "Save" only while a row is selected.
    ''' </summary>
    Private Sub SlaveView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SlaveView.SelectedIndexChanged

        Try
            Dim antwort As Integer = -1
            If SlaveView.Items.Count > 0 Then antwort = SlaveView.SelectedIndices(0)

            If antwort >= 0 Then
                FelderAusTabelle(antwort)
                Sadd.Text = "Save"
            Else
                Sadd.Text = "Add"
            End If

        Catch ex As Exception
            Sadd.Text = "Add"
        End Try

    End Sub
    ''' <summary>
    ''' Clears every edit field first, so if reading the row throws, the fields stay blank rather
    ''' than mixing two slaves.
    ''' </summary>
    Private Sub FelderAusTabelle(ByVal meineAktZeile As Integer)

        Try
            Sname.Text = ""
            Sipadd.Text = ""
            Suser.Text = ""
            SPW.Text = ""
            SPath.Text = ""
            Sinterval.Text = ""
            Sfrom.Text = ""
            Sto.Text = ""
            SPath.Tag = ""


            Sname.Text = SlaveView.Items(meineAktZeile).SubItems(0).Text
            Sipadd.Text = SlaveView.Items(meineAktZeile).SubItems(1).Text
            Suser.Text = SlaveView.Items(meineAktZeile).SubItems(2).Text
            ' The password comes from the Tag, not the masked "****" text.
            SPW.Text = SlaveView.Items(meineAktZeile).SubItems(3).Tag
            SPath.Text = SlaveView.Items(meineAktZeile).SubItems(4).Text
            If SlaveView.Items(meineAktZeile).SubItems(5).Text = "ON" Then SlaveHTTPS.Checked = True Else SlaveHTTPS.Checked = False
            Sinterval.Text = SlaveView.Items(meineAktZeile).SubItems(6).Text
            Sfrom.Text = SlaveView.Items(meineAktZeile).SubItems(7).Text
            Sto.Text = SlaveView.Items(meineAktZeile).SubItems(8).Text
            ' Selecting a row also clears its Last, Error and hidden cells (9 to 11).
            SlaveView.Items(meineAktZeile).SubItems(9).Text = ""
            SlaveView.Items(meineAktZeile).SubItems(10).Text = ""
            SlaveView.Items(meineAktZeile).SubItems(11).Text = ""

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' An empty PasswordChar shows SPW in plain text; "*" masks it again.
    ''' </summary>
    Private Sub Sschar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sschar.CheckedChanged
        If Sschar.Checked = True Then
            SPW.PasswordChar = ""

        Else
            SPW.PasswordChar = "*"
        End If
    End Sub

    ''' <summary>
    ''' A single checkbox unmasks both the PBX password and the license master password.
    ''' </summary>
    Private Sub PBXsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBXsc.CheckedChanged
        If PBXsc.Checked = True Then
            PBXpassw.PasswordChar = ""
            LicMasterPW.PasswordChar = ""
        Else
            PBXpassw.PasswordChar = "*"
            LicMasterPW.PasswordChar = "*"
        End If
    End Sub


    ''' <summary>
    ''' Switches on the current mask rather than on the checkbox state, so the box and the mask
    ''' agree only if they start in step.
    ''' </summary>
    Private Sub ShowPW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowPW.CheckedChanged
        If RepPW.PasswordChar = "*" Then
            RepPW.PasswordChar = ""
        Else
            RepPW.PasswordChar = "*"
        End If
    End Sub

    Private Sub Shwpc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Shwpc.CheckedChanged
        If CFpass.PasswordChar = "*" Then
            CFpass.PasswordChar = ""
        Else
            CFpass.PasswordChar = "*"
        End If


    End Sub

    ''' <summary>
    ''' Mark_Records cannot stay checked while TCRec is checked.
    ''' </summary>
    Private Sub Mark_Records_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mark_Records.CheckedChanged
        If TCRec.Checked Then Mark_Records.Checked = False
    End Sub

    ''' <summary>
    ''' Tries AddNetworkDrive only when the drive is not already reported OK. The status label then
    ''' takes the result of a second NetworkDriveOK check, which overrides the text set by the add
    ''' attempt.
    ''' </summary>
    Private Sub NWDConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NWDConnect.Click
        If NWDrives.Text <> "" Then
            If Form1.NetworkDriveOK(NWDrives.Text) = True Then
                NWDstatus.Text = "Status: Connected!"
            Else
                If Form1.AddNetworkDrive(NWDrives.Text, NWDpath.Text, NWDuser.Text, NWDpass.Text) Then NWDstatus.Text = "Status: Connected!" Else NWDstatus.Text = "Status: Not connected"
            End If
            If Form1.NetworkDriveOK(NWDrives.Text) = True Then
                NWDstatus.Text = "Status: Connected!"
            Else
                NWDstatus.Text = "Status: Not connected"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes the mapping only if it currently reports OK, then shows the state from a fresh
    ''' check.
    ''' </summary>
    Private Sub NWDremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NWDremove.Click
        If NWDrives.Text <> "" Then
            If Form1.NetworkDriveOK(NWDrives.Text) = True Then Form1.RemoveNetworkDrive(NWDrives.Text, NWDpath.Text)
            If Form1.NetworkDriveOK(NWDrives.Text) = True Then
                NWDstatus.Text = "Status: Connected!"
            Else
                NWDstatus.Text = "Status: Not connected"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any change to WorkAsConverter, whether checking or unchecking, clears NativePCAP.
    ''' </summary>
    Private Sub WorkAsConverter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkAsConverter.CheckedChanged
        NativePCAP.Checked = False
    End Sub

    ''' <summary>
    ''' Same current-mask switch as ShowPW, applied to HTTPSpw.
    ''' </summary>
    Private Sub HTTPpwShow_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HTTPpwShow.CheckedChanged
        If HTTPSpw.PasswordChar = "*" Then
            HTTPSpw.PasswordChar = ""
        Else
            HTTPSpw.PasswordChar = "*"
        End If

    End Sub
End Class
