' Checks the captured packet files listed in ListView1 against a reporting service. For each file
' it decides whether to save it, retry later, copy it aside or delete it, and then repeats the
' check for the configured slave sources. NPcapCheck drives one pass: it flushes pending sync
' records, builds the reporting path, reloads the list, and for each row loads PCAPfiles and
' MyConfStr before asking SOAP_Aktion, SOAP_No_Agent and DelNoAgent, falling to OldSave when none
' of them handles the row. OldSave keeps a retry table in SVlat across passes, and NotSave copies
' a file to the LOG folder on a background worker before it is deleted. ListVpointer, PCAPfiles
' and MyConfStr are shared state that NPcapCheck must set before OldSave or SOAP_No_Agent runs,
' and Slavecheck switches IsWebDav per slave and restores it afterwards.
Imports System
Imports System.Math
Imports System.IO
Imports System.Net.Mail
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Threading
Imports System.Web.Services.Protocols
Imports System.Web
Imports System.Security.Cryptography
Imports System.Net.Dns
Imports System.Web.Mail
Imports System.IO.StreamWriter
Imports System.DirectoryServices
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles one row that no earlier check took care of. It asks reporting about the call, then
    ''' saves and deletes the file when a record was found, or tracks the file in SVlat for later
    ''' passes when none was. The local i is a step marker that only feeds the error message in the
    ''' outer Catch, so a failure report shows how far the method got.
    ''' </summary>
    Public Sub OldSave(apath As String) ' apath = full path name to file
        Dim i As Integer = 0
        Try
            Dim confNummer As String
            ' Only the part before the first dash goes to reporting, e.g. "12345-2" becomes
            ' "12345"; the full MyConfStr still keys the SVlat rows.
            confNummer = MyConfStr ' for single file and not too long list good so far
            If InStr(confNummer, "-") > 0 Then
                confNummer = Mid(confNummer, 1, InStr(confNummer, "-") - 1)
            End If
            i = 1
            ' Busy-waits up to 5 seconds for RepRekur to clear while keeping the UI responsive.
            ' Timer counts seconds since midnight, so a negative difference means midnight passed;
            ' the start is then reset, which restarts the 5 second window.
            Dim t As Double = Microsoft.VisualBasic.Timer
            Do
                Application.DoEvents()
                If Val(Microsoft.VisualBasic.Timer) - Val(t) > 5.0 Then
                    RepRekur = False
                End If
                If Val(Microsoft.VisualBasic.Timer) - Val(t) < 0.0 Then
                    t = Microsoft.VisualBasic.Timer
                End If
            Loop While RepRekur = True
            i = 2
            ' ReportingOK, RecordGef and Agentgef are read right after this call, so ReportingT is
            ' where they get their values for this row.
            ReportingT(confNummer)
            If ReportingOK = False Then   ' Reporting aborted due to some reason like reporting not running
                Exit Sub
            End If
            i = 3
            If RecordGef Then
                i = 4
                ListView1.Items(ListVpointer - 1).SubItems(2).Text = "found"
                Dim rndok As Boolean = True
                ' Random sampling: with RNDsys above zero, only every RNDsys-th found record is
                ' kept. With RNDsys 3 and RNDcnt at 3, three finds bring RNDcnt to 2 (skip), 1
                ' (skip) and 0 (save, reset to 3); skipped records are deleted in the Else branch.
                If RNDsys > 0 Then
                    RNDcnt = RNDcnt - 1
                    If RNDcnt <= 0 Then
                        RNDcnt = RNDsys
                        ListView1.Items(ListVpointer - 1).SubItems(2).Text = "RND-SAVE-SYS"
                    Else
                        rndok = False
                        ListView1.Items(ListVpointer - 1).SubItems(2).Text = "SKIP-RND-SYS"
                    End If
                End If
                i = 5
                If Agentgef And rndok Then
                    i = 6
                    DateiSpeichern(MyConfStr)
                    i = 7
                    ' After saving, the capture is deleted unless TCRec is on; TCANowDel forces
                    ' one delete and is then cleared.
                    If TCRec = False Or TCANowDel = True Then
                        Meldung("Normal file Delete in Oldsave, file " + apath + PCAPfiles(0), True, False)
                        DateiLoeschen(apath) ' delete PCAP file
                        TCANowDel = False
                    End If
                Else
                    ' Reached when the agent is missing or the random sampling skipped this
                    ' record; the file is deleted without being saved.
                    i = 8
                    If RNDsys > 0 Then
                        Meldung("CDR ticket " & ListView1.Items(ListVpointer - 1).SubItems(0).Text & " found, delete because Random on", True, False)
                    Else
                        Meldung("CDR ticket " & ListView1.Items(ListVpointer - 1).SubItems(0).Text & " found, delete because Agent not found", True, False)
                    End If
                    i = 9
                    DateiLoeschen(apath)
                End If
                i = 10
                ' A found record needs no more retries, so every SVlat row holding this MyConfStr
                ' is freed by blanking its key.
                For SVcnt = 0 To 999
                    If SVlat(SVcnt, 0) = MyConfStr Then
                        SVlat(SVcnt, 0) = ""
                    End If
                Next
                i = 11
            Else
                i = 12
                Dim elnp As Integer = 0
                Try
                    Dim veraltet As Boolean = False
                    ' PCAPfiles(5) is read with the year at characters 1-4, the month at 6-7 and the
                    ' day at 9-10. A day of 0 or unreadable text skips the age check.
                    Dim Dt As Integer = Val(Mid(PCAPfiles(5), 9, 2))
                    If Dt <> 0 Then
                        ' More than 4 days old counts as stale, e.g. day 3 checked on day 8 gives 5.
                        If DateDiff(DateInterval.Day, DateSerial(Val(Mid(PCAPfiles(5), 1, 4)), Val(Mid(PCAPfiles(5), 6, 2)), Dt), Date.Now) > 4 Then
                            veraltet = True
                        End If
                    End If
                    If veraltet = True Then
                        Meldung("CDR ticket " & ListView1.Items(ListVpointer - 1).SubItems(0).Text & " not found, delete because Datedif: now= " & Date.Now & " - Filedate = " & PCAPfiles(5), True, False)
                        Meldung("Requesto to reporting: " & confNummer & " Response from Reporting: " & myDBGstring, True, False)
                        ' The file is copied aside before the delete unless DelFileNT is set.
                        NotSave(apath & PCAPfiles(0))
                        DateiLoeschen(apath)
                        Exit Sub
                    End If
                Catch ex As Exception
                    Meldung("Error waiting for timeout1 " & Err.Number.ToString & " elnp=" & elnp.ToString & "Filedatum=" & Mid(PCAPfiles(5), 1, 4) & " " & Mid(PCAPfiles(5), 6, 2) & " " & Mid(PCAPfiles(5), 9, 2) & " 00 00 00now=" & Date.Now, True, False)
                    Meldung("Error waiting for timeout2 Pcapfile(0)=" & PCAPfiles(0) & " Pcapfile(1)=" & PCAPfiles(1) & " Pcapfile(2)=" & PCAPfiles(2) & " Pcapfile(3)=" & PCAPfiles(3) & " Pcapfile(4)=" & PCAPfiles(4) & " Pcapfile(5)=" & PCAPfiles(5) & " Pcapfile(6)=" & PCAPfiles(6), True, False)
                    Meldung("Error waiting for timeout3 apath=" & apath & " myht=" & confNummer, True, False)
                End Try
                i = 13
                ' SVlat holds 1000 rows: column 0 is the full MyConfStr (blank means free), column
                ' 1 the remaining retries, and column 2 the file size seen on the last pass.
                ' SVCrec keeps the first free row in case this file has no row yet, and chbreak
                ' tells the code after the loop not to create one.
                Dim SVCrec As Integer = -1
                Dim chbreak As Boolean = False
                For SVcnt = 0 To 999
                    i = 14
                    If SVlat(SVcnt, 0) = "" Then
                        If SVCrec = -1 Then  ' memorise first entry
                            SVCrec = SVcnt
                        End If
                    End If
                    i = 15
                    If SVlat(SVcnt, 0) = MyConfStr Then ' audio is after audio file name
                        i = 16
                        ' ListVpointer is 1-based; a value out of range stops the search and also
                        ' blocks a new row.
                        If ListVpointer < 1 Then
                            chbreak = True
                            Meldung("WARNING in old recover, ListVpointer = " & ListVpointer.ToString, True, False)
                        Else
                            If ListVpointer > ListView1.Items.Count Then
                                chbreak = True
                                Meldung("WARNING in old Save, ListVpointer = " & ListVpointer.ToString, True, False)
                            Else
                                ' A status text of "0" leaves the matching row untouched, and the
                                ' search goes on.
                                If ListView1.Items(ListVpointer - 1).SubItems(2).Text <> "0" Then
                                    i = 17
                                    ' A size differing from the stored one becomes the stored size
                                    ' and ends the search without using up a retry.
                                    If SVlat(SVcnt, 2) <> Val(ListView1.Items(ListVpointer - 1).SubItems(6).Text) Then  ' Bugfinder by sending cicle, second sendingcycle starts
                                        i = 18
                                        SVlat(SVcnt, 2) = Val(ListView1.Items(ListVpointer - 1).SubItems(6).Text)    '                otherwise the counting is not accurate, size of
                                        '                file is taken to detect concurent second cycle
                                        chbreak = True
                                        Exit For
                                    Else                                            ' file size stays same means rest of the file is
                                        '                 on its way for hanging), MY ASSUMPTION IS,
                                        OldData = True       ' file with same size is hanging, perhaps solved with file size
                                        i = 19
                                        SVlat(SVcnt, 1) = Val(SVlat(SVcnt, 1) - 1).ToString
                                        '                 check in Free routine
                                        ListView1.Items(ListVpointer - 1).SubItems(2).Text = "P" & SVlat(SVcnt, 1)
                                        '                   entry must exist here otherwise cicle would not be in progress
                                        i = 20
                                        ' With NoSmallFiles set, a file whose stored size is under
                                        ' 10000 is dropped on its first repeat, whatever retries
                                        ' remain.
                                        If KONFIG.NoSmallFiles.Checked = True And Val(SVlat(SVcnt, 2)) < 10000 Then
                                            i = 21
                                            ListView1.Items(ListVpointer - 1).SubItems(2).Text = "skip"
                                            i = 22
                                            Dim chname As String
                                            ' The existence check uses myCFpath plus the file
                                            ' name, or the bare name for WebDAV sources, while the
                                            ' delete is given apath.
                                            If IsWebDav = False Then
                                                chname = myCFpath & PCAPfiles(0)
                                            Else
                                                chname = PCAPfiles(0)
                                            End If
                                            i = 23
                                            If DateiDa(chname) = True Then
                                                Meldung("File " & chname & " to small - deleted, size " & SVlat(SVcnt, 2), True, False)
                                                DateiLoeschen(apath) ' delete RAW file
                                            End If
                                            i = 24
                                            SVlat(SVcnt, 0) = ""
                                            chbreak = True ' to avoid that at low cicle counter is a record set
                                            i = 25
                                        Else
                                            i = 26
                                            ' Retries used up. Traced with OldCycle 3, the row
                                            ' starts at 3 and same-size passes give 2, 1 and 0; at
                                            ' 0 the file is copied aside, deleted and its row
                                            ' freed, and AlarmNoCDR turns the setup lamp red.
                                            If SVlat(SVcnt, 1) < 1 Then
                                                i = 27
                                                ListView1.Items(ListVpointer - 1).SubItems(2).Text = "skip"
                                                i = 28
                                                Dim chname As String
                                                If IsWebDav = False Then
                                                    chname = myCFpath & PCAPfiles(0)
                                                Else
                                                    chname = PCAPfiles(0)
                                                End If
                                                i = 29
                                                If DateiDa(chname) = True Then
                                                    Meldung("File " & chname & " - deleted, no response from reporting ", True, False)
                                                    Meldung("Requesto to reporting: " & confNummer & " Response from Reporting: " & myDBGstring, True, False)
                                                    NotSave(apath & PCAPfiles(0))
                                                    DateiLoeschen(apath) ' delete RAW file
                                                    If KONFIG.AlarmNoCDR.Checked = True Then
                                                        Setuplamp.BackColor = Color.Red
                                                    End If
                                                End If
                                                i = 30
                                                SVlat(SVcnt, 0) = ""
                                                chbreak = True ' to avoid jump to ignore searching after Audio and set next cicle start
                                            End If
                                        End If
                                        ' Any matching row with a status other than "0" ends the
                                        ' method after the loop, even when retries remain; the
                                        ' loop itself keeps scanning the later rows.
                                        chbreak = True      ' Needless as it appears but avoids ist wrong compiled
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                i = 31
                OldData = False ' ReSetting Flagging
                If chbreak = True Then
                    Exit Sub
                End If
                i = 32
                If SVCrec > 999 Then
                    SVCrec = 999
                End If
                ' -1 means all 1000 rows are in use, so the file gets no retry row and is left
                ' alone on this pass.
                If SVCrec = -1 Then
                    Exit Sub
                End If
                i = 33
                ' First miss for this file: a new row starts with OldCycle retries and the current
                ' size, and the list row shows "post".
                SVlat(SVCrec, 1) = Val(KONFIG.OldCycle.Text)
                i = 34
                SVlat(SVCrec, 0) = MyConfStr
                i = 35
                SVlat(SVCrec, 2) = Val(ListView1.Items(ListVpointer - 1).SubItems(6).Text)
                i = 36
                ' Messsage starts no CDR found for ........ 
                ListView1.Items(ListVpointer - 1).SubItems(2).Text = "post"
                i = 37
                Meldung("No CDR ticket for record  " & ListView1.Items(ListVpointer - 1).SubItems(0).Text & " found, try later", True, False)
                ExtraDelay = 3
                ' With OldCycle 1 there is no retry: the new row is freed at once and the file is
                ' deleted if present.
                If Val(KONFIG.OldCycle.Text) = 1 Then
                    i = 41
                    SVlat(SVCrec, 0) = ""
                    ListView1.Items(ListVpointer - 1).SubItems(2).Text = "skip"
                    Dim chname As String
                    i = 42
                    If IsWebDav = False Then
                        chname = myCFpath & PCAPfiles(0)
                    Else
                        chname = PCAPfiles(0)
                    End If
                    i = 43
                    If DateiDa(chname) = True Then
                        Meldung("File " & chname & " delete no CDR ", True, False)
                        DateiLoeschen(apath)
                    End If
                    i = 44
                    chbreak = True
                    i = 45
                End If
            End If
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & "- " & i.ToString & " in old recover", True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current capture into the LOG folder under StoreRoot before it is deleted, unless
    ''' DelFileNT is checked. The target path reaches bgw through the shared Bfile field. The method
    ''' then blocks, pumping UI events with no time limit, until MyprogrB is hidden; the apath
    ''' argument appears only in the log message.
    ''' </summary>
    Public Sub NotSave(apath As String) ' apath = full path name to file
        Try
            If KONFIG.DelFileNT.Checked = True Then
                Exit Sub
            End If
            Dim fina As String
            Meldung("Try to copy emergency " & apath, True, False)
            fina = StoreRoot & "LOG\" & PCAPfiles(0)
            SysStatus.Text = "Filecopy..."
            Bfile = fina
            LabConv.Text = "File Copy "
            MyprogrB.Visible = True
            LabConv.Visible = True
            MyprogrB.Style = ProgressBarStyle.Marquee
            MyprogrB.MarqueeAnimationSpeed = 100
            bgw.RunWorkerAsync()
            Do
                Application.DoEvents()
                Wait(myCPUdelay)
            Loop Until MyprogrB.Visible = False
            ' bakgrwfail is reset so each failure is reported once, and the list is cleared.
            If bakgrwfail Then
                bakgrwfail = False
                Meldung("Background Worker fails in Notsave", True, False)
                ListView1.Items.Clear()
            End If
        Catch ex As Exception
            Meldung("error try copy pcap file before delete", True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for MyConfStr in the first 100 entries of ZCCR(0, n, 0) and marks the current row "no
    ''' Agent" when it is found. The function is declared without a return type, so it returns an
    ''' Object holding a Boolean; an exception also yields False.
    ''' </summary>
    Public Function SOAP_No_Agent()
        Try
            For ih = 0 To 99
                If ZCCR(0, ih, 0) = MyConfStr Then ' audio is after audio file name
                    ListView1.Items(ListVpointer - 1).SubItems(2).Text = "no Agent"
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in SOAP no agent", True, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs one full check pass over the capture list and then over the slaves. The local i is a
    ''' step marker used only in the final error message, and any exception ends the whole pass.
    ''' </summary>
    Public Sub NPcapCheck()
        Dim i As Integer = 0

        Try
            Dim myht As String
            ' Pending sync entries in SynchRec slots 1 to 10 are sent and cleared first; slot 0 is
            ' not read.
            For SV = 1 To 10
                If SynchRec(SV) <> "" Then
                    ReportingSync(SynchRec(SV))
                    SynchRec(SV) = ""
                End If
            Next

            MasterSlave.Text = "Master: " & KONFIG.Rname.Text
            i = 1
            UserBuffer.Text = KONFIG.CFuser.Text
            i = 2
            ' PasswordChar is cleared while the password is copied and set back to * afterwards.
            KONFIG.CFpass.PasswordChar = ""
            PasswBuffer.Text = KONFIG.CFpass.Text
            KONFIG.CFpass.PasswordChar = "*"
            i = 3
            PathBuffer.Text = myCFpath
            i = 4
            Application.DoEvents()
            FIRSTlOAD = True
            Dim Anr As Integer = 0
            ' Counts the agents whose column 5 is "True" over indexes 0 to RAgentCNT inclusive and
            ' shows the count with three digits, e.g. 7 becomes 007.
            For MyLc = 0 To RAgentCNT
                If Agent(MyLc, 5) = "True" Then Anr = Anr + 1
            Next
            i = 5
            RecCNT.Text = Anr.ToString("000")
            i = 6
            ' A non-empty NWDisk tag means a network disk, whose path is put in front of myCFpath;
            ' otherwise the reporting path is a URL built from ResPath, with the scheme chosen by
            ' the HTTPS box.
            If KONFIG.NWDisk.Tag <> "" Then
                myht = KONFIG.NWDisk.Tag + myCFpath
            Else
                i = 7
                If KONFIG.HTTPS.Checked = True Then
                    myht = "https://" & KONFIG.ResPath.Text
                Else
                    myht = "http://" & KONFIG.ResPath.Text
                End If
            End If
            i = 8
            myht = ApathAufl(myht)
            i = 9
            If KONFIG.HTTPS.Checked = True Then
                BaseBuffer.Text = "https://" + KONFIG.IPAddr.Text
            Else
                BaseBuffer.Text = "http://" + KONFIG.IPAddr.Text
            End If
            i = 10
            SetupBasePath = BaseBuffer.Text
            i = 11
            ' While OldData is set, the list is not reloaded on every pass: GabbageCNT counts up
            ' to 11, then the list reloads and the count restarts at 0.
            If OldData = False Then
                i = 12
                LadeListView()
            Else
                i = 12
                GabbageCNT = GabbageCNT + 1
                If GabbageCNT > 10 Then
                    GabbageCNT = 0
                    i = 13
                    LadeListView()
                End If
            End If
            i = 14
            ' With an empty list, each agent flagged in column 6 gets one !FRST! message built
            ' from columns 0, 4 and 1, and its flag is cleared so the message goes out once.
            If ListView1.Items.Count = 0 Then
                i = 15
                For MyLc = 0 To RAgentCNT
                    i = 16
                    If Agent(MyLc, 6) = "True" Then
                        ExternalApplication("!FRST!" & Agent(MyLc, 0) & "!" & Agent(MyLc, 4) & "!" & Agent(MyLc, 1))
                        Agent(MyLc, 6) = "False"
                    End If
                Next
            Else
                i = 16
                ' ListVpointer is the shared 1-based row index that SOAP_No_Agent and OldSave
                ' read. The For bound is fixed when the loop starts, so the inner test skips rows
                ' that vanished if the list shrank.
                For ListVpointer = 1 To ListView1.Items.Count
                    If ListVpointer <= ListView1.Items.Count Then
                        i = 17
                        If ListView1.Items(ListVpointer - 1).SubItems(0).Text <> "" Then
                            i = 18
                            ' ListRotate may swap rows, so PCAPfiles is loaded only after it runs;
                            ' column 2 is the status column and is not copied.
                            ListRotate()
                            PCAPfiles(0) = ListView1.Items(ListVpointer - 1).SubItems(0).Text
                            PCAPfiles(1) = ListView1.Items(ListVpointer - 1).SubItems(1).Text
                            PCAPfiles(3) = ListView1.Items(ListVpointer - 1).SubItems(3).Text
                            PCAPfiles(4) = ListView1.Items(ListVpointer - 1).SubItems(4).Text
                            PCAPfiles(5) = ListView1.Items(ListVpointer - 1).SubItems(5).Text
                            PCAPfiles(6) = ListView1.Items(ListVpointer - 1).SubItems(6).Text
                            ' MyConfStr is the file name before ".pcap", e.g. "12345-2.pcap" gives
                            ' "12345-2". A name without ".pcap" gives Mid a negative length, which
                            ' throws and ends the pass in the outer Catch.
                            MyConfStr = Mid(PCAPfiles(0), 1, InStr(PCAPfiles(0), ".pcap") - 1)
                            i = 19
                            ' Order of checks: the row is done when SOAP_Aktion returns True.
                            ' Otherwise a row found in ZCCR goes straight to OldSave, while a row
                            ' that DelNoAgent does not handle goes to OldSave only when its column
                            ' 6 size is not zero.
                            If SOAP_Aktion(myht) = False Then
                                i = 20
                                If SOAP_No_Agent() = False Then
                                    If DelNoAgent(myht) = False Then
                                        i = 20
                                        If Val(ListView1.Items(ListVpointer - 1).SubItems(6).Text) <> 0 Then ' zero length sent CDR starts in no CDR loop an should be skipped
                                            i = 21
                                            savenotOK = False
                                            OldSave(myht)
                                            i = 22
                                            ' savenotOK is cleared before each OldSave call and
                                            ' stops the row loop when it is set during that call.
                                            If savenotOK = True Then
                                                Exit For  ' Exit loop to start synchron with cleaned up list
                                            End If

                                        End If
                                    End If
                                Else
                                    i = 23
                                    savenotOK = False
                                    OldSave(myht)
                                    If savenotOK = True Then
                                        Exit For  ' Exit loop to start synchron with cleaned up list
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            i = 24
            ' The slave checks have their own Try, so a failure there is reported separately from
            ' the master pass.
            If KONFIG.SlaveView.Items.Count > 0 Then
                i = 25
                Try ' Check for removing file from slaves
                    Slavecheck()
                Catch ex As Exception
                    Meldung("Error " & Err.Number.ToString & " in reading SLAVES PCAP files", True, False)
                End Try
            End If
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " - " & i.ToString & " in reading checking PCAP files", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Makes one bubble pass over the list: adjacent rows with equal column 4 swap all seven
    ''' columns when the upper row has the smaller column 6 value, so larger ones move up. One pass
    ''' does not fully sort: sizes 1, 2, 3 with the same key become 2, 3, 1. NPcapCheck calls this
    ''' once per row, so repeated passes move entries further.
    ''' </summary>
    Public Sub ListRotate()
        Try
            Dim j As Integer ' One entry up for the sorting
            Dim chh As String
            Dim i As Integer
            For j = 1 To ListView1.Items.Count - 1
                If ListView1.Items(j - 1).SubItems(4).Text = ListView1.Items(j).SubItems(4).Text Then
                    If Val(ListView1.Items(j - 1).SubItems(6).Text) < Val(ListView1.Items(j).SubItems(6).Text) Then
                        For i = 0 To 6
                            chh = ListView1.Items(j - 1).SubItems(i).Text
                            ListView1.Items(j - 1).SubItems(i).Text = ListView1.Items(j).SubItems(i).Text
                            ListView1.Items(j).SubItems(i).Text = chh
                            ' PCAPfiles(6) takes the upper row's new size; NPcapCheck reloads
                            ' PCAPfiles from the row right after calling this method.
                            PCAPfiles(6) = ListView1.Items(j - 1).SubItems(6).Text
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in rotate entry", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Decides for each slave row whether its files are due for a check and, if so, runs SlaveSave
    ''' for it with MasterSlave and IsWebDav set for that slave. A check is due when the current
    ''' time is inside the slave's window and its interval has passed, or when a one-shot request is
    ''' flagged. An interval of zero blocks the check either way.
    ''' </summary>
    Public Sub Slavecheck()
        Dim j As Integer
        Dim checkDue As Boolean = False
        Dim mm As Integer
        Dim SlS As Integer
        Dim SlE As Integer
        Dim Rmin As Long
        Try
            checkDue = False
            For j = 0 To KONFIG.SlaveView.Items.Count - 1
                If KONFIG.SlaveView.Items(j).SubItems(1).Text <> "" Then
                    ' Window start and end come from columns 7 and 8 as HHMM, e.g. "0830" gives
                    ' 8*60+30 = 510 minutes after midnight, which is compared with the current
                    ' minute of the day.
                    SlS = Val(Mid(KONFIG.SlaveView.Items(j).SubItems(7).Text, 1, 2)) * 60 + Val(Mid(KONFIG.SlaveView.Items(j).SubItems(7).Text, 3, 2))
                    SlE = Val(Mid(KONFIG.SlaveView.Items(j).SubItems(8).Text, 1, 2)) * 60 + Val(Mid(KONFIG.SlaveView.Items(j).SubItems(8).Text, 3, 2))
                    mm = Date.Now.Hour * 60 + Date.Now.Minute
                    checkDue = False
                    ' Both bounds zero, or both equal, means the window covers the whole day.
                    If SlS = 0 And SlE = 0 Then
                        checkDue = True
                    Else
                        If SlS = SlE Then
                            checkDue = True
                        ElseIf SlS < SlE Then
                            If mm > SlS And mm < SlE Then
                                checkDue = True
                            End If
                        Else
                            ' A start after the end is a window across midnight. For 2200 to 0600
                            ' the bounds are 1320 and 360, so 23:20 (1400) and 01:40 (100) are
                            ' inside; both bounds are exclusive.
                            If mm > SlS Or mm < SlE Then
                                checkDue = True
                            End If
                        End If
                    End If
                    If checkDue = True Then
                        checkDue = False
                        ' Column 6 is the interval in minutes and column 9 the time of the last
                        ' check, filled with the current time when blank. With an interval of 30,
                        ' a check 31 minutes later gives 30-31 < 0, so it is due and the time is
                        ' restamped; at exactly 30 minutes it is not due.
                        If Val(KONFIG.SlaveView.Items(j).SubItems(6).Text) = 0 Then
                            checkDue = True
                        Else
                            Try
                                If KONFIG.SlaveView.Items(j).SubItems(9).Text = "" Or KONFIG.SlaveView.Items(j).SubItems(9).Text = Nothing Then
                                    KONFIG.SlaveView.Items(j).SubItems(9).Text = Date.Now.ToString
                                End If
                                Rmin = DateDiff("n", KONFIG.SlaveView.Items(j).SubItems(9).Text, Date.Now)  ' minutes in long
                                If Val(KONFIG.SlaveView.Items(j).SubItems(6).Text) - Rmin < 0 Then
                                    KONFIG.SlaveView.Items(j).SubItems(9).Text = Date.Now.ToString
                                    checkDue = True
                                End If
                            Catch ex As Exception
                                Meldung("Error check timeframe" & Err.ToString, True, False)
                            End Try
                        End If
                    End If
                End If
                ' A "1" in column 11 forces one check regardless of window and interval. It is
                ' cleared so it runs once, and it also resets ReadSlave and SlaveCombo.
                If KONFIG.SlaveView.Items(j).SubItems(11).Text = "1" Then
                    KONFIG.SlaveView.Items(j).SubItems(11).Text = ""
                    checkDue = True
                    ReadSlave.Text = "Read" ' set to reset list by next check
                    SlaveCombo.Text = ""  ' set to reset list by next check
                End If
                ' An interval of zero overrides every case above, forced checks included.
                If Val(KONFIG.SlaveView.Items(j).SubItems(6).Text) = 0 Then
                    checkDue = False  ' if delete old data is zero then ignore
                End If

                If checkDue = True Then
                    MasterSlave.Text = "Slave: " & KONFIG.SlaveView.Items(j).SubItems(0).Text
                    Meldung("Checking " & MasterSlave.Text, False, False)
                    ' IsWebDav is set per slave because OldSave's file checks read it.
                    If InStr(UCase(KONFIG.SlaveView.Items(j).SubItems(1).Text), "WEBDAV") <> 0 Then
                        IsWebDav = True
                    Else
                        IsWebDav = False
                    End If
                    SlaveSave(j)
                End If
            Next
            MasterSlave.Text = "Master: " & KONFIG.Rname.Text
            ' After the loop, IsWebDav is set back from the master's IPAddr.
            If InStr(UCase(KONFIG.IPAddr.Text), "/") <> 0 Then
                IsWebDav = True
            Else
                IsWebDav = False
            End If
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in reading Slaves Tables", True, False)
        End Try
    End Sub

End Class
