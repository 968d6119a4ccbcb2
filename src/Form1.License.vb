Imports System
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub LICTest()
        Dim Resp As String
        Dim LIcRet As String
        Dim DemLicRet As String
        Dim LicREcKey As String
        Dim Licdem As String
        Dim LicDemOld As String
        Dim LicDemRet As String
        Dim User As String
        Dim PW As String

        ' LMastExist decides for the whole method whether license requests go to a separate
        ' license master or to the main PBX session, based only on whether the master host field
        ' is filled in.
        If Konfig.LicMasterPBX.Text <> "" Then
            LMastExist = True
        Else
            LMastExist = False
        End If

        Dim rv As Boolean
        If LMastExist = True Then
            ' The license master session is only opened when a PBX address is configured;
            ' otherwise the method returns before any license counting.
            If Konfig.PBXip.Text = "" Then
                Exit Sub
            End If
            Try
                ' Pings the license master with a 2000 ms timeout; an unreachable master ends the
                ' method without touching Liznr or the license display.
                rv = My.Computer.Network.Ping(Konfig.LicMasterPBX.Text, 2000)
                If rv = False Then
                    Meldung("Ping to License Master fails:http" + htps + "://" + Konfig.LicMasterPBX.Text, True, True)
                    Exit Sub
                End If
                If Konfig.PBXhttps.Checked = True Then
                    htps = "s"
                Else
                    htps = ""
                End If
                pbxUrl = "http" + htps + "://" + Konfig.LicMasterPBX.Text + "/PBX0/user.soap"

                If pbxUrl = "" Then Exit Sub
                LicpbxTimer = New myPBX(Me)
                LicpbxTimer.ConnectionGroupName = "timer"
                LicpbxTimer.PreAuthenticate = True
                LicpbxTimer.Timeout = 2000

                LicpbxTimer.Url = pbxUrl
                Dim certOverride = New CertificateOverride()
                User = Konfig.LicMasterUser.Text
                PW = Konfig.LicMasterPW.Text
                ' ServerCertificateValidationCallback is process-wide, so this callback also
                ' applies to every later HTTPS request in the application, not just this session.
                System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf certOverride.RemoteCertificateValidationCallback
                LicpbxTimer.Credentials = New System.Net.NetworkCredential(User, PW, "")
                ' The returned session handle in LicpbxSession is used by every License call below
                ' and is closed by End at the end of this method.
                LicpbxSession = LicpbxTimer.Initialize(Konfig.PBXsoap.Text, "pelvovo Recording", True, True, True, True, True, pbxKey)
            Catch ex As Exception
                Meldung("Starting SOAP connection to license Master fails", True, True)
                Exit Sub
            End Try
        End If

        ' Licenses are only counted while DemoMode is True; otherwise the method exits here with
        ' Liznr reset to 0.
        Liznr = 0
        If DemoMode = False Then Exit Sub
        If Konfig.UseStoredLic.Checked = True Then
            CheckLicDisk()
            If Liznr > 0 Then
                LicStat.BackColor = Color.GreenYellow
            End If
        Else
            Try
                ' Counting needs the main PBX session to be open (non-zero); if it is not, Liznr
                ' stays 0 and the demo-mode branch below runs.
                If pbxSession <> 0 Then
                    ' When Lines is set, the agent count is forced to 30 whatever was loaded
                    ' before.
                    If Lines = True Then
                        RAgentCNT = 30
                    End If
                    If RAgentCNT > 0 Then
                        LicStat.BackColor = Color.GreenYellow
                        ' Three license keys are tried in order: the Recording13 key, then an
                        ' older key, then the service key; the first non-empty reply is used.
                        LicREcKey = "Recording13"
                        Licdem = "Service(pelvovo-recordings)13=1"
                        LicDemOld = "Recording12%1=1"
                        LicDemRet = ""
                        Dim wasudem As Boolean
                        wasudem = False
                        If LMastExist = True Then
                            LicDemRet = LicpbxTimer.License(LicpbxSession, LicREcKey)
                        Else
                            LicDemRet = pbxTimer.License(pbxSession, LicREcKey)
                        End If
                        If LicDemRet = "" Then
                            LicREcKey = "Recording12"
                            If LMastExist = True Then
                                LicDemRet = LicpbxTimer.License(LicpbxSession, LicREcKey)
                            Else
                                LicDemRet = pbxTimer.License(pbxSession, LicDemOld)
                            End If
                        End If
                        If LicDemRet = "" Then
                            ' wasudem records that only the service key answered, so the loop
                            ' below keeps requesting that same key.
                            wasudem = True
                            If LMastExist = True Then
                                LicDemRet = LicpbxTimer.License(LicpbxSession, Licdem)
                            Else
                                LicDemRet = pbxTimer.License(pbxSession, Licdem)
                            End If
                        End If
                        If InStr(LicDemRet, LicREcKey) <> 0 Or InStr(LicDemRet, Licdem) <> 0 Or InStr(LicDemRet, LicDemOld) <> 0 And LicDemRet <> "" Then
                            Liznr = Liznr + 1
                            LicOK = True
                            DemoMode = False
                        Else
                            ' LicOK stays True once a basic license was found, so a later failed
                            ' lookup does not put the recorder back into demo mode.
                            If LicOK = False Then
                                DemoMode = True
                                Meldung("WARNING: No Basic license found", False, False)
                            End If
                        End If
                        If DemoMode = False Then
                            ' Each pass requests one more license and counts it until Liznr
                            ' reaches RAgentCNT or the PBX returns no match; for example, with
                            ' RAgentCNT = 3 and Liznr = 1 after the first check, two more
                            ' successful passes stop the loop at 3.
                            Do
                                If wasudem = True Then
                                    If LMastExist = True Then
                                        LicDemRet = LicpbxTimer.License(LicpbxSession, Licdem)
                                    Else
                                        LicDemRet = pbxTimer.License(pbxSession, Licdem)
                                    End If
                                Else
                                    If LMastExist = True Then
                                        LicDemRet = LicpbxTimer.License(LicpbxSession, LicREcKey)
                                    Else
                                        LicDemRet = pbxTimer.License(pbxSession, LicDemOld)
                                    End If
                                End If
                                If (InStr(LicDemRet, LicREcKey) <> 0 Or InStr(LicDemRet, Licdem) <> 0) And LicDemRet <> "" Then
                                    Liznr = Liznr + 1
                                    DemoMode = False
                                Else
                                    Exit Do
                                End If
                            Loop Until Liznr >= RAgentCNT
                        End If
                    Else
                        Meldung("WARNING: No Agents to record found", False, False)
                    End If
                End If

            Catch ex As Exception
                Meldung("Loading License from PBX fails", True, True)
            End Try
        End If
        ' A Version beginning with "10.00 TRIAL" sets the count to 40, replacing whatever was
        ' counted or read from disk.
        If Mid(Version, 1, 11) = "10.00 TRIAL" Then
            Liznr = 40
        End If
        ' Shown as four digits, for example 7 becomes "0007".
        LicUsed.Text = Liznr.ToString("0000")
        If Liznr = 0 Then
            Licalarm.Visible = True
            RHeader.Text = "DEMO MODE!"
            RecLastMaster.Text = "Recorder runs in demo-mode"
        Else
            Licalarm.Visible = False
            RHeader.Text = "VOICE RECORDING"
            LicZuKlein = False
            'Write Licens to disk
            FileClose(81)
            ' Appends a line built from serial, a dash and the count, passed through AESver;
            ' CheckLicDisk later reads only the first line of this file.
            FileOpen(81, MystorePath + "\MasterLic.txt", OpenMode.Append, OpenAccess.ReadWrite)
            PrintLine(81, AESver(serial + "-" + Liznr.ToString))
            FileClose(81)
        End If
        Try
            Dim ueberlauf As Boolean
            ueberlauf = False
            LicAGNT.Text = RAgentCNT.ToString("0000")
            ' Overflow when more agents need recording than licenses were counted; the agent
            ' display is then capped to the license count.
            If RAgentCNT > Liznr Then
                'Recorder license overflow, some agents cannot be recorded
                LicAGNT.Text = LicUsed.Text
                ' Clears the name of each agent from index Liznr + 1 through AgentCNT; for
                ' example, Liznr = 2 and AgentCNT = 5 clears agents 3, 4 and 5, so they are not
                ' recorded.
                For i = Liznr + 1 To AgentCNT
                    'disable Agents will be missed
                    Meldung("More Agent than License: Deleted Agent " + Agent(i, 0), True, False)
                    Agent(i, 0) = ""
                    ueberlauf = True
                    LicZuKlein = True
                Next
            End If
            If ueberlauf = True Then
                LicStat.BackColor = Color.Red
                FileClose(99)
                ' Overflow is also appended with a timestamp to the error log under Pfad.
                FileOpen(99, Pfad + "iREC_Error_Log.txt", OpenMode.Append, OpenAccess.ReadWrite)
                PrintLine(99, CStr(Date.Now) + "Lic-Overflow! Licens = " + LicUsed.Text)
                FileClose(99)
                Licalarm.Visible = True
                Meldung("WARNING: To many user for the loaded License!", True, False)
            End If
        Catch ex As Exception
            Meldung("WARING: License Error", True, True)
            ' Any error while applying the license limits sets ReportingOK to False.
            ReportingOK = False
        End Try

        ' Ends the license master session opened above; a failure here is only reported.
        If LMastExist = True Then
            Try
                LicpbxTimer.End(LicpbxSession)
            Catch ex As Exception
                Meldung("Error in closing SOAP connection to license Master " + ex.Message.ToString, True, True)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Restores the license count from the first line of MasterLic.txt, the file that LICTest
    ''' appends to after a successful count.
    ''' </summary>
    Private Sub CheckLicDisk()
        Dim Eingabe As String
        Dim atpos As Integer

        Try
            Liznr = 0
            If My.Computer.FileSystem.FileExists(MystorePath + "\MasterLic.txt") = True Then
                FileClose(81)
                FileOpen(81, MystorePath + "\MasterLic.txt", OpenMode.Input)
                ' The first line is passed through AESent, and the result must have the form
                ' serial-count.
                Instring = AESent(LineInput(81))
                FileClose(81)
                atpos = InStr(Instring, "-")
                If atpos > 0 Then
                    ' The text before the first dash must equal serial; for example, "X1-12" gives
                    ' atpos = 3, a prefix of "X1" and Val("12") = 12 licenses.
                    If serial = Mid(Instring, 1, atpos - 1) Then
                        Liznr = Val(Mid(Instring, atpos + 1, 5))
                        DemoMode = False
                    End If
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub
End Class
