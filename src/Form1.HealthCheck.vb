' Runs the staged health check of setup, reporting link, PCAP directory, store path and backup
' path, and does related housekeeping on Form1. The status lamp colours are the shared state:
' HealthCheck and the checks it calls set them, and CheckMasterAlert reads them to raise or clear
' the alarm once per change. The same class deletes month folders under StoreRoot once they pass
' the configured age. It also decides, per finished recording, whether to save and delete it
' through the agent table with optional random sampling (SOAP_Aktion). DelNoAgent deletes
' recordings queued in FileToKill. All settings are read from controls on Konfig.
#Region "Imports"
Option Explicit On
Imports System
Imports System.Web
Imports Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports cyraRio.Konfig
Imports System.Drawing.Imaging
#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Loadproz" 'you can colaps this region in the editor
#End Region

#Region "Controls"
#End Region

#Region "Healthcheck"
    ''' <summary>
    ''' Each If block runs only when HJpointer holds its stage number and advances the pointer on
    ''' success. So one call falls through every passing stage, stops at the first failure and
    ''' leaves HJpointer there, and the next call retries that stage instead of starting over. Stage
    ''' 0 advances even when setup fails. Once stage 4 passes, start-up is marked finished and the
    ''' pointer returns to 0.
    ''' </summary>
    Sub HealthCheck()
        'NOTE THIS MUST BE ALWAYS CALLED STARTING WITH pointer = 0
        On Error Resume Next
        If HJpointer = 0 Then
            SysStatus.Text = "Checking Setup"
            ' Lamps are reset to gray so that only the stages reached in this pass show green or
            ' red. SWlamp starts green because CheckPcap2Wav only ever sets it red.
            CDRlamp.BackColor = Color.Gray
            Disklamp.BackColor = Color.Gray
            Backuplamp.BackColor = Color.Gray
            SWlamp.BackColor = Color.GreenYellow
            Setuplamp.BackColor = Color.Gray
            PCAPlamp.BackColor = Color.Gray
            SysStatus.Text = "Checking Setup"
            Application.DoEvents()
            ' checkMapDriveCF sets MapCF and turns Setuplamp red on a missing setting. A missing
            ' pcap2wav.exe also leaves MapCF False, so both outcomes end up red here.
            checkMapDriveCF()
            If Setuplamp.BackColor = Color.Red Then
                RecLastMaster.Text = "Setup not o.k."
            End If
            If MapCF = False Then
                SysStatus.Text = "Setup not o.k."
                Setuplamp.BackColor = Color.Red
                RecLastMaster.Text = SysStatus.Text

            Else
                Setuplamp.BackColor = Color.GreenYellow
            End If
            HJpointer = HJpointer + 1 'set pointer for next call
        End If
        If HJpointer = 1 Then ' Reporting
            SysStatus.Text = "Check Link to Reporting"
            Application.DoEvents()
            Dim Repingok As Boolean = True
            ' The primary reporting address is pinged with an 800 ms timeout. The standby is tried
            ' only if that fails and a standby address is configured, and RepStbActive records
            ' which of the two answered.
            If My.Computer.Network.Ping(PureIP(Konfig.RepIPadr.Text), 800) Then
                SysStatus.Text = "Ping result o.k."
                RepStbActive = False
            Else
                Repingok = False
                If Konfig.StbyRep.Text <> "" Then
                    If My.Computer.Network.Ping(PureIP(Konfig.StbyRep.Text), 800) Then
                        SysStatus.Text = "Ping Standby result o.k."
                        RepStbActive = True
                        LedStbREP.BackColor = Color.GreenYellow
                        LedActREP.BackColor = Color.Gray
                        Repingok = True
                    End If
                End If
            End If
            If Repingok = False Then
                SysStatus.Text = "Ping fails"
                CDRlamp.BackColor = Color.Red
                RecLastMaster.Text = "Reporting Link failure: Ping Fails"
            Else
                ' Waits for RepRekur to become False, forcing it False after 5 seconds so the wait
                ' cannot hang. Timer counts seconds since midnight, so a negative difference means
                ' midnight has passed and the start time is taken again.
                Dim s As Double
                s = Timer
                Do
                    Application.DoEvents()
                    If Val(Timer) - Val(s) > 5 Then
                        RepRekur = False
                    End If
                    If Val(Timer) - Val(s) < 0 Then s = Timer
                Loop Until RepRekur = False
                ReportingOK = True
                ReportingT("1")
                ' ReportingT gets "" from GrabResponse when the server does not answer, and keeps
                ' that answer in myDBGstring; only a ping failure or an exception clears ReportingOK.
                If ReportingOK = True And myDBGstring <> "" Then
                    Meldung("Reporting Link o.k.", False, False)
                    SysStatus.Text = "Reporting Link o.k."
                    CDRlamp.BackColor = Color.GreenYellow
                    ' Only a reply from ReportingT advances this stage. A failed ping or an empty
                    ' answer keeps the pointer at 1.
                    HJpointer = HJpointer + 1 'set pointer for next call
                Else
                    Meldung("Reporting Link down", False, False)
                    SysStatus.Text = "Reporting Link failure"
                    CDRlamp.BackColor = Color.Red
                    RecLastMaster.Text = "Reporting Link failure during Health-Check"
                End If
            End If
            Application.DoEvents()
        End If
        If HJpointer = 2 Then 'Access to PCAP-Directory
            SysStatus.Text = "Check PCAP directory"
            ' CFstatus colours PCAPlamp. Only red stops the sequence, and any other colour passes
            ' this stage.
            CFstatus()
            If PCAPlamp.BackColor = Color.Red Then
                SysStatus.Text = "PCAP directory access fails"
                RecLastMaster.Text = "PCAP directory access fails"
            Else
                SysStatus.Text = "PCAP directory access o.k."
                HJpointer = HJpointer + 1 'set pointer for next call
            End If
        End If
        If HJpointer = 3 Then ' Check HD access
            SysStatus.Text = "Check Store path"
            If Check_HD() = True Then
                SysStatus.Text = "Store path o.k."
                Disklamp.BackColor = Color.GreenYellow
                HJpointer = HJpointer + 1 'set pointer for next call
            Else
                Disklamp.BackColor = Color.Red
                SysStatus.Text = "Store path fails"
                RecLastMaster.Text = SysStatus.Text
            End If
            Application.DoEvents()
        End If
        If HJpointer = 4 Then ' Check backup access
            SysStatus.Text = "Check Backup path"
            ' An empty backup path is not a failure: the lamp stays gray and the stage passes.
            ' CheckMasterAlert treats only a red backup lamp as an alarm.
            If Konfig.CDRStorepath.Text = "" Then  ' no Backup path
                Backuplamp.BackColor = Color.Gray
                SysStatus.Text = "No Backup path"
                HJpointer = HJpointer + 1 'set pointer for next call
            Else
                If Check_BP() = True Then
                    SysStatus.Text = "Backup path o.k."
                    Backuplamp.BackColor = Color.GreenYellow
                    HJpointer = HJpointer + 1 'set pointer for next call
                Else
                    Backuplamp.BackColor = Color.Red
                    SysStatus.Text = "Backup path fails"
                    RecLastMaster.Text = SysStatus.Text
                End If
            End If
        End If
        If HJpointer > 4 Then
            SysStatus.Text = "try to start up"
            StartUpFase = False
            ' MAlabel is changed only while gray, so a colour set elsewhere is kept.
            If MAlabel.BackColor = Color.Gray Then MAlabel.BackColor = Color.GreenYellow
            HJpointer = 0
        End If
    End Sub
#End Region


#Region "CheckMasterAlert"
    ''' <summary>
    ''' Doblinken latches the alarm state. The alarm branch (icon, tooltip, e-mail) runs once per
    ''' change from healthy to faulty, and the clear branch runs once per change back. MAoff True
    ''' suppresses both.
    ''' </summary>
    Sub CheckMasterAlert()
        Try
            If MAoff = False Then
                ' The state is faulty when any of the CDR, disk, software or setup lamps is not
                ' green (gray counts as faulty), when the backup lamp, disk lamp or PBXlink is
                ' red, or when Licalarm is visible. A gray backup lamp alone does not count.
                If CDRlamp.BackColor <> Color.GreenYellow Or Disklamp.BackColor <> Color.GreenYellow Or SWlamp.BackColor <> Color.GreenYellow Or Setuplamp.BackColor <> Color.GreenYellow Or Backuplamp.BackColor = Color.Red Or Disklamp.BackColor = Color.Red Or PBXlink.BackColor = Color.Red Or Licalarm.Visible = True Then
                    If Doblinken = False Then
                        Doblinken = True
                        MALRM.Tag = "1"
                        Vorsicht.Visible = True
                        Konfig.NotifyIcon1.Icon = My.Resources.Rnok01
                        Konfig.NotifyIcon1.Text = "pelvovo Voice Recorder" & Chr(13) & "No Recording!"
                        'Send Email
                        eMailSenden()
                    End If
                Else
                    If Doblinken = True Then
                        Doblinken = False
                        MAlabel.BackColor = Color.GreenYellow
                        Konfig.NotifyIcon1.Icon = My.Resources.Rok01
                        Konfig.NotifyIcon1.Text = "pelvovo Voice Recorder" & Chr(13) & "Recording"
                    End If
                End If
            End If
        Catch ex As Exception
            Meldung("Error in Check Master Alert. Error " & Err.Number.ToString, True, True)
        End Try
    End Sub
#End Region

#Region "Delete by time depth"
    ''' <summary>
    ''' Removes month folders under StoreRoot that are older than the number of months in
    ''' Konfig.AutoClear, announcing each removal through marker files first unless NoSynch is
    ''' checked.
    ''' </summary>
    Private Sub speichertiefe()
        Try
            If StoreRoot = "" Then
            Else
                ' An AutoClear value above 98 disables deletion. Values of 1 or less also delete
                ' nothing because of the check further down.
                If Val(Konfig.AutoClear.Text) > 98 Then GoTo nodel
                Dim di As DirectoryInfo = New DirectoryInfo(StoreRoot)
                Dim diar1 As DirectoryInfo() = di.GetDirectories
                Dim MonatJahr As String
                Dim JahrTxt As String
                Dim j As Integer
                Dim MonatTxt As String
                Dim Mondiff As Long
                Dim dd As Date = Date.Now
                For j = 0 To Diar1.Count - 1
                    ' The year is read from characters 1 to 4 of the folder name and the month
                    ' from characters 6 and 7. Folders that do not give a year from 2012 to 2098
                    ' and a month from 1 to 12 are skipped.
                    JahrTxt = Mid(Diar1(j).Name, 1, 4)
                    MonatTxt = Mid(Diar1(j).Name, 6, 2)
                    If Val(JahrTxt) > 2011 And Val(MonatTxt) > 0 Then
                        If Val(JahrTxt) < 2099 And Val(MonatTxt) < 13 Then
                            MonatJahr = MonatTxt & "." & JahrTxt
                            ' DateDiff with "m" counts only the change in month and year, so the
                            ' day does not matter. With AutoClear 6, a folder six months back
                            ' gives Mondiff 6, which is above 5, so it is deleted; one five months
                            ' back is kept.
                            Mondiff = DateDiff("m", MonatJahr, dd)
                            If Val(Konfig.AutoClear.Text) > 1 Then

                                If Mondiff > Val(Konfig.AutoClear.Text) - 1 Then
                                    Try
                                        'An dieser Stelle synch delete ohne PCAP
                                        Dim markerPrefix As String
                                        ' An empty marker file is created for each file lying
                                        ' directly in the folder (subfolders are not listed). Each
                                        ' marker is named with the fixed prefix plus the file's
                                        ' name and placed in the DEL folder under MystorePath. A
                                        ' failure here is logged but does not stop the deletion
                                        ' that follows.
                                        If Konfig.NoSynch.Checked = False Then
                                            markerPrefix = MystorePath & "DEL\Recorder Auto Delete& "
                                            Dim di1 As New IO.DirectoryInfo(StoreRoot & Diar1(j).Name)
                                            Dim aryFi As IO.FileInfo() = di1.GetFiles()
                                            Dim SyncFile As System.IO.FileStream
                                            For j1 = 0 To aryFi.Count - 1
                                                SyncFile = System.IO.File.Create(markerPrefix & aryFi(j1).Name)
                                                SyncFile.Close()
                                            Next
                                        End If
                                    Catch ex As Exception
                                        Meldung("Error" & Err.Number.ToString & " in synch delete with Reporting", True, True)
                                    End Try
                                    Meldung("Deleting directory " & Diar1(j).Name, False, False)
                                    Try
                                        ' The folder is removed with all its contents. A failure
                                        ' is logged and the loop goes on with the next folder.
                                        My.Computer.FileSystem.DeleteDirectory(StoreRoot & Diar1(j).Name, FileIO.DeleteDirectoryOption.DeleteAllContents)
                                        'end clear directory
                                    Catch ex As Exception
                                        Meldung("Error" & Err.Number.ToString & " in delete old directory records. Directory " & StoreRoot & Diar1(j).Name, True, True)
                                    End Try
                                End If

                            End If


                        End If

                    End If
                Next j
            End If
' The label sits inside the Try, so the GoTo above reaches the normal end of the method.
nodel:
        Catch ex As Exception
            ' Any other error also turns the disk lamp red, which CheckMasterAlert then treats as
            ' an alarm.
            Meldung("Error in delete old records. Error " & Err.Number.ToString, True, True)
            Disklamp.BackColor = Color.Red
            RecLastMaster.Text = "Error in delete old records. Error " & Err.Number.ToString

        End Try
    End Sub
#End Region

#Region "PathchecksetupPCAP2WAV"


    ''' <summary>
    ''' Checks settings in a fixed order and stops at the first missing one, setting MapCF False and
    ''' Setuplamp red. When REStorePath is set, the four network-share fields are not required. If
    ''' every check passes, CheckPcap2Wav sets the final MapCF. An exception only logs a message and
    ''' leaves MapCF as it was.
    ''' </summary>
    Sub checkMapDriveCF()
        Try
            If Konfig.REStorePath.Text = "" Then
                If Konfig.NWDisk.Text = "" Then
                    Meldung("No PCAP drive found - run setup", True, False)
                    MapCF = False
                    Setuplamp.BackColor = Color.Red
                    Exit Sub
                End If
                If Konfig.IPAddr.Text = "" Then
                    Meldung("No PCAP IP address found - run setup", True, False)
                    MapCF = False
                    Setuplamp.BackColor = Color.Red
                    Exit Sub
                End If
                If Konfig.CFuser.Text = "" Then
                    Meldung("No PCAP PBX User found - run setup", True, False)
                    MapCF = False
                    Setuplamp.BackColor = Color.Red
                    Exit Sub
                End If
                If Konfig.CFpass.Text = "" Then
                    Meldung("No PACP PBX Password found - run setup", True, False)
                    MapCF = False
                    Setuplamp.BackColor = Color.Red
                    Exit Sub
                End If
            Else
                MapCF = True
            End If
            ' All three reporting settings must be filled in; any one empty fails setup.
            If Konfig.RepIPadr.Text = "" Or Konfig.RepUser.Text = "" Or Konfig.RepPW.Text = "" Then
                Meldung("Access to Reporting not found - run setup", True, False)
                MapCF = False
                Setuplamp.BackColor = Color.Red
                Exit Sub
            End If
            If Konfig.Storepath.Text = "" Then
                Meldung("No root storepath for records found - run setup", True, False)
                MapCF = False
                Setuplamp.BackColor = Color.Red
                Exit Sub
            End If
            CheckPcap2Wav()
        Catch ex As Exception
            Meldung("Mapping Network drive failed", True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Searches the application's startup folder with a pattern that has no wildcard, so at most
    ''' that one file can match and any count other than 1 means it is absent. A missing file sets
    ''' SWlamp red and MapCF False. Finding it sets MapCF True but leaves SWlamp unchanged.
    ''' </summary>
    Sub CheckPcap2Wav()
        Try
            Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(Windows.Forms.Application.StartupPath)
            Dim aryFi As IO.FileInfo() = di.GetFiles("pcap2wav.exe")
            If aryFi.Count <> 1 Then
                MapCF = False
                SWlamp.BackColor = Color.Red
                RecLastMaster.Text = "pcap2wav.exe utility not found"
            Else
                MapCF = True
            End If
        Catch ex As Exception
            Meldung("pcap2wac.exe not found", True, True)
            RecLastMaster.Text = "pcap2wav.exe utility not found"
        End Try
    End Sub
#End Region

#Region "Pathchecks4Buttons"
    ''' <summary>
    ''' Only tests that the store path can be listed; the file count is not used. Any exception,
    ''' such as a missing folder, denied access or an empty path, gives False and logs the error
    ''' number.
    ''' </summary>
    Function Check_HD() As Boolean
        Try
            Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(Konfig.Storepath.Text)
            Dim aryFi As IO.FileInfo() = di.GetFiles("*.*")
            Dim nfiles As Integer
            nfiles = aryFi.Count
            Check_HD = True
            Exit Function
        Catch ex As Exception
            Meldung("HD Access fails on path: " & Konfig.Storepath.Text & " error " & Err.Number.ToString, True, False)
            Check_HD = False
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Does the same for the backup path, listing only *.pcap files. An empty but reachable folder
    ''' still returns True.
    ''' </summary>
    Function Check_BP() As Boolean
        Try
            Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(Konfig.CDRStorepath.Text)
            Dim aryFi As IO.FileInfo() = di.GetFiles("*.pcap")
            Dim nfiles As Integer
            nfiles = aryFi.Count
            Check_BP = True
            Exit Function
        Catch ex As Exception
            Meldung("Access fails to Backup drive path: " & Konfig.CDRStorepath.Text & " error " & Err.Number.ToString, True, False)
            Check_BP = False
            Exit Function
        End Try
    End Function
#End Region

#Region "Fehlendes slash"
    ''' <summary>
    ''' Trims trailing spaces, then appends "/" if the path contains any forward slash and "\"
    ''' otherwise, unless it already ends with that character. For example, "D:\rec " becomes
    ''' "D:\rec\" and "//host/share" becomes "//host/share/".
    ''' </summary>
    Function ApathAufl(ByVal apath As String)
        apath = RTrim(apath)
        Dim slash As String = ""
        If InStr(apath, "/") > 0 Then
            If Mid(apath, Len(apath), 1) <> "/" Then slash = "/"
        Else
            If Mid(apath, Len(apath), 1) <> "\" Then slash = "\"
        End If
        apath = apath & slash
        Return apath
    End Function

#End Region

#Region "SOAP Aktion"
    ''' <summary>
    ''' The first agent whose column 4 equals MyConfStr up to its first "-" decides the result; for
    ''' example, "1234-2" matches "1234". It returns True when that agent has column 5 "True" (only
    ''' labelled "Agent") or when ReportingT sets Agentgef. It returns False when no agent matches,
    ''' when Agentgef stays False, or on an error.
    ''' </summary>
    Function SOAP_Aktion(ByVal apath As String)
        Dim confNr As String
        Dim s As Double
        Dim pcapFile As String
        Dim saveIt As Boolean
        Dim agnCnt As Integer
        Try
            AgntAct = False
            For MyLc = 0 To RAgentCNT
                ' Each agent visited with column 6 "True" is announced once through
                ' ExternalApplication before the match test. Agents after the matching one are not
                ' visited in this call.
                If Agent(MyLc, 6) = "True" Then
                    ExternalApplication("!FRST!" & Agent(MyLc, 0) & "!" & Agent(MyLc, 4) & "!" & Agent(MyLc, 1))
                    Agent(MyLc, 6) = "False"
                End If
                confNr = MyConfStr
                If InStr(confNr, "-") > 0 Then confNr = Mid(confNr, 1, InStr(confNr, "-") - 1)
                If Agent(MyLc, 4) = confNr Then
                    If Agent(MyLc, 7) = "True" Then
                        ' The third column of the ListView row at ListVpointer - 1 shows the
                        ' outcome for this recording.
                        ListView1.Items(ListVpointer - 1).SubItems(2).Text = "SOAP-L"
                        Agent(MyLc, 6) = ""
                        Agent(MyLc, 7) = "False"
                    End If
                    If Agent(MyLc, 5) <> "True" Then
                        ' This is the same bounded wait on RepRekur as in HealthCheck, up to 5
                        ' seconds.
                        s = Timer
                        Do
                            Application.DoEvents()
                            If Val(Timer) - Val(s) > 5 Then RepRekur = False
                            If Val(Timer) - Val(s) < 0 Then s = Timer
                        Loop Until RepRekur = False
                        ReportingT(confNr)
                        If Agentgef = True Then
                            If IsWebDav = False Then
                                ' When IsWebDav is False, PCAPfiles(0) is relative to myCFpath.
                                ' Otherwise it is already a full path.
                                pcapFile = myCFpath & PCAPfiles(0)
                            Else
                                pcapFile = PCAPfiles(0)
                            End If
                            If DateiDa(pcapFile) = True Then
                                saveIt = True
                                ' RNDcnt counts down across all calls, and a file is saved only
                                ' when the count reaches 0 or less, after which it reloads from
                                ' RNDsys. With RNDsys 3 and RNDcnt 3, calls give 2 skip, 1 skip, 0
                                ' save, so one in three is kept.
                                If RNDsys > 0 Then
                                    RNDcnt = RNDcnt - 1
                                    If RNDcnt <= 0 Then
                                        RNDcnt = RNDsys
                                        ListView1.Items(ListVpointer - 1).SubItems(2).Text = "RND-SAVE-SYS"
                                    Else
                                        saveIt = False
                                        ListView1.Items(ListVpointer - 1).SubItems(2).Text = "SKIP-RND-SYS"
                                    End If
                                End If
                                ' A per-agent count is kept as text in column 8 and is consulted
                                ' only when the system count allowed saving. With RNDagn 2 and
                                ' column 8 "2", the next file gives 1 and is skipped, and the one
                                ' after gives 0 and is saved with the count reset to 2. An empty
                                ' column reads as 0, so that agent's first file is saved.
                                If RNDagn > 0 Then
                                    If saveIt = True Then
                                        agnCnt = CInt(Val(Agent(MyLc, 8)) - 1)
                                        If agnCnt < 1 Then
                                            Agent(MyLc, 8) = RNDagn.ToString
                                            ListView1.Items(ListVpointer - 1).SubItems(2).Text = "RND-SAVE-AGN"
                                        Else
                                            Agent(MyLc, 8) = agnCnt.ToString
                                            ListView1.Items(ListVpointer - 1).SubItems(2).Text = "SKIP-RND-AGN"
                                            saveIt = False
                                        End If
                                    End If
                                Else
                                    ' Without per-agent sampling, the label shows whether deletion
                                    ' is held back by TCRec.
                                    If TCRec = False Then
                                        ListView1.Items(ListVpointer - 1).SubItems(2).Text = "SOAP-S"
                                    Else
                                        ListView1.Items(ListVpointer - 1).SubItems(2).Text = "TCR wait"
                                    End If
                                End If
                                If saveIt = True Then DateiSpeichern(MyConfStr)
                                ' The source file is deleted unless TCRec holds it back, and
                                ' TCANowDel lets one deletion through before being cleared. This
                                ' also runs for files skipped by sampling, so a skipped recording
                                ' is removed without being saved.
                                If TCRec = False Or TCANowDel = True Then
                                    Meldung("Normal file Delete " & apath & MyConfStr, True, False)
                                    DateiLoeschen(apath)
                                    TCANowDel = False
                                End If
                            End If
                            ' The result is True once Agentgef is set, even when the PCAP file was
                            ' not found.
                            SOAP_Aktion = True
                            Exit Function
                        End If
                        SOAP_Aktion = False
                        Exit Function
                    End If
                    ListView1.Items(ListVpointer - 1).SubItems(2).Text = "Agent"
                    SOAP_Aktion = True
                    Exit Function
                End If
            Next
            SOAP_Aktion = False
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in SOAP message action", True, False)
            SOAP_Aktion = False
        End Try
    End Function
#End Region

#Region "Delete without Agent"
    ''' <summary>
    ''' Deletes apath at most once if MyConfStr appears in the first column of FileToKill, then
    ''' empties all 100 entries whether or not a match was found, so each queue serves one call. It
    ''' returns True only when the delete was made.
    ''' </summary>
    Function DelNoAgent(ByVal apath As String)
        Try
            Dim killed As Boolean = False
            For i As Integer = 0 To 99
                ' The killed flag keeps duplicate entries for the same recording from deleting the
                ' file twice.
                If FileToKill(i, 0) <> "" AndAlso FileToKill(i, 0) = MyConfStr AndAlso killed = False Then
                    killed = True
                    ListView1.Items(ListVpointer - 1).SubItems(2).Text = "delete"
                    Meldung("Delete  file " & apath & "  because no Agent", True, False)
                    DateiLoeschen(apath)
                    FileToKill(i, 0) = ""
                End If
            Next
            For i As Integer = 0 To 99
                FileToKill(i, 0) = ""
            Next
            If killed = True Then
                DelNoAgent = True
                Exit Function
            End If
            DelNoAgent = False
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in delete no Agent Files", True, False)
            DelNoAgent = False
        End Try
    End Function
#End Region

End Class
