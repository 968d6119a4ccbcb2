' Stores one finished capture and keeps the capture list for the form. DateiSpeichern reads the
' current entry from the shared PCAPfiles, Cdata and Rdata arrays and builds the stored name
' CDRrec. When TCRec is set it may first consult the TCA table to decide whether to save. It then
' starts the background worker bgw and waits, renames the local copy, passes it to KonDispatch,
' writes and moves its XML record, applies an optional TAN suffix and reports the result.
' LadeListView fills ListView1 either from a directory or from an HTTP listing, and in the
' directory branch it reuses PCAPfiles as a row buffer, so it overwrites the values DateiSpeichern
' reads.
Imports System.Web
Imports System.IO
Imports System.Web.Services
Imports System.DirectoryServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the capture described by PCAPfiles, Cdata and Rdata; mysearch is only passed on to
    ''' messages and to KonDispatch. Many steps catch their own errors and set savenotOK, so later
    ''' steps still run after an earlier one failed.
    ''' </summary>
    Public Sub DateiSpeichern(ByVal mysearch As String)
        Dim Jfile, Flocal, Fbase, Ftarget, fyear, fmonth, fday, DatePrefix, mytest, myCDR, FileC As String
        Dim SaveIt, Rex As Boolean
        Dim TcaRow, fi, u As Integer
        ' When records are being deleted and DoNotSave returns True, nothing is stored and no
        ' shared state is changed.
        If DeleteRecords Then
            If DoNotSave() = True Then
                Exit Sub
            End If
        End If

        ' The credentials are copied from the text boxes on every call, so edits there take effect
        ' on the next save.
        SetupCFuser = UserBuffer.Text
        SetupCFpass = PasswBuffer.Text
        ' Jfile is only used in the error messages below.
        Jfile = PCAPfiles(3) & PCAPfiles(0)
        If VerboseLog Then
            Meldung(" PCAP(0)= " & PCAPfiles(0) & " PCAP(1)= " & PCAPfiles(1) & " PCAP(3)= " & PCAPfiles(3) & " PCAP(4)= " & PCAPfiles(4) & " PCAP(5)= " & PCAPfiles(5) & " PCAP(6)= " & PCAPfiles(6), False, False)
        End If
        SaveIt = True
        CDRrec = ""
        DatePrefix = ""
        ' Rdata(1, 8) is read by position, so a value shaped DD?MM?YYYY gives PCAPfiles(5) =
        ' "YYYY_MM_DD"; if any part is empty, PCAPfiles(5) keeps its earlier value.
        fyear = Mid(Rdata(1, 8), 7, 4)
        fmonth = Mid(Rdata(1, 8), 4, 2)
        fday = Mid(Rdata(1, 8), 1, 2)
        If fyear <> "" And fmonth <> "" And fday <> "" Then PCAPfiles(5) = fyear & "_" & fmonth & "_" & fday

        DatePrefix = PCAPfiles(5)
        ' The first four characters of PCAPfiles(1) become "HH:MM", so "143512" gives "14:35".
        OrgDate = Mid(PCAPfiles(1), 1, 2) & ":" & Mid(PCAPfiles(1), 3, 2)
        DatePrefix += "_" & PCAPfiles(1)
        myCDR = PCAPfiles(0)
        mytest = ""
        fi = 0
        Try
            ' Keeps the capture name up to 13 characters past its first dash, adds the text from
            ' there up to the next dash, and then adds ".pcap". For "A-1234567890123B7-z.pcap" the
            ' result is "A-1234567890123B7.pcap". A name with no dash is kept whole, and an
            ' exception leaves myCDR as built so far.
            fi = InStr(myCDR, "-")
            If fi > 0 Then
                fi += 13
                mytest = Mid(myCDR, fi + 1, 50)
                myCDR = Mid(PCAPfiles(0), 1, fi)
                fi = InStr(mytest, "-")
                If fi > 1 Then
                    mytest = Mid(mytest, 1, fi - 1)
                    myCDR += mytest
                End If
                fi = InStr(PCAPfiles(0), ".pcap")
                myCDR += Mid(PCAPfiles(0), fi, 5)
            End If
        Catch ex As Exception

        End Try
        ' CDRrec is DatePrefix_Cdata(1).Cdata(5).Cdata(3)_Cdata(6)_myCDR, and it is also the key
        ' searched in column 3 of TCA.
        CDRrec = DatePrefix & "_" + Cdata(1) + "." + Cdata(5) + "." + Cdata(3) + "_" + Cdata(6) + "_" + myCDR
        ' In this mode SaveIt starts False and only a successful httpTCDateiLesen turns it back
        ' on.
        If TCRec Then ' Handle second call recognition
            SaveIt = False
            'user has TCR
            Try
                ' This is the XML file's own number: the capture is deleted and SaveIt stays False,
                ' so nothing is saved.
                If Cdata(3) = XMLNumber Then ' in FULLDUPLEX Case then XMLNumber is always Cdata(3)
                    Try
                        Meldung("Delete " & PCAPfiles(3) & " because the XML File itself: " & mysearch, True, False)
                        DateiLoeschen(PCAPfiles(3))
                    Catch ex As Exception
                        Meldung("Error " & Err.Number.ToString & " in DeleteFile2, File: " & Jfile, True, False)
                    End Try
                Else
                    ' Recorded User - search for known second call or new call ?"
                    CDRrec = DatePrefix & "_" + Cdata(1) + "." + Cdata(5) + "." + Cdata(3) + "_" + Cdata(6) + "_" + myCDR
                    ' TCA(0, 0) holds the highest row in use. If rows 1 to that count plus one are
                    ' all empty, the count is reset to 0 so the search starts at row 1.
                    Rex = True
                    fi = Val(TCA(0, 0)) + 1
                    For u = 1 To fi 'Look for TCR recording
                        If TCA(u, 0) <> "" Then Rex = False : Exit For
                    Next
                    If Rex Then
                        TCA(0, 0) = "0"
                    End If
                    fi = Val(TCA(0, 0)) + 1
                    Rex = True
                    ' TcaRow ends on the matching row, or else on the last empty row seen in the
                    ' range.
                    For u = 1 To fi 'Look for TCR recording
                        ' Row layout: column 0 is Cdata(1), column 1 is Cdata(3), column 2 is the
                        ' minute of entry and column 3 is CDRrec.
                        If TCA(u, 0) = "" Then TcaRow = u
                        If TCA(u, 3) = CDRrec Then
                            Rex = False
                            TcaRow = u
                            Exit For
                        End If
                    Next
                    ' Rex False means this CDRrec is already in the table.
                    If Rex = False Then
                        ' 2nd call recogntion case. X calls to Recorded X line. Every time overwrite 2ND recording file until recorded user set on hook
                        ' => store 2ND file local, xml file has to be suspended until on hook recognized and then renamed
                        ' Problem: "if user never set on hook, after time delta (here => 30min) the file is not be stored in CDR (required) and REC store dir (not necessary)
                        If DeltaMinuten(Val(TCA(TcaRow, 2))) = True Then
                            ' When DeltaMinuten reports that the stored minute is old enough, the
                            ' row is freed and the capture deleted; SaveIt stays False.
                            TCA(TcaRow, 0) = ""
                            TCA(TcaRow, 1) = ""
                            TCA(TcaRow, 2) = ""
                            TCA(TcaRow, 3) = ""
                            Try
                                Meldung("Delete File " & PCAPfiles(3) & " TCA to olt ", True, False)
                                DateiLoeschen(PCAPfiles(3))
                            Catch ex As Exception
                                Meldung("Error " & Err.Number.ToString & " in DeleteFile3, File: " & Jfile, True, False)
                            End Try
                        Else
                            ' Otherwise the row is freed and the capture is saved only if
                            ' httpTCDateiLesen succeeds; TCANowDel records that this happened.
                            If httpTCDateiLesen() = True Then
                                TCA(TcaRow, 0) = ""
                                TCA(TcaRow, 1) = ""
                                TCA(TcaRow, 2) = ""
                                TCA(TcaRow, 3) = ""
                                SaveIt = True ' Overwrite second file
                                TCANowDel = True
                            End If
                        End If
                    Else

                        ' A new call takes the row chosen above, stamps it with the current minute
                        ' (0 to 59) and makes that row the new count.
                        TCA(TcaRow, 0) = Cdata(1)
                        TCA(TcaRow, 1) = Cdata(3)
                        TCA(TcaRow, 3) = CDRrec
                        TCA(TcaRow, 2) = Now.Minute.ToString
                        TCA(0, 0) = TcaRow.ToString
                        If httpTCDateiLesen() = True Then
                            SaveIt = True
                            TCANowDel = True
                        End If

                    End If
                End If
            Catch ee As Exception
                ' Any failure in the table handling leaves SaveIt False, so nothing is saved. Error
                ' 91 means an object such as TCA was not set.
                savenotOK = True
                If Err.Number = 91 Then
                    Meldung("TCR status file failed - try recover", False, True)

                Else
                    Meldung("Error " & Err.Number.ToString & " in TCA", True, False)
                End If

            End Try
        End If
        ' Saving runs in a fixed order: copy, rename, conversion, XML record, move and backup,
        ' optional delete, TAN rename, then reporting.
        If SaveIt Then
            ' change all file names here - old to new
            Flocal = ""
            Try
                ' The copy first lands under its original capture name in REC and is renamed to
                ' CDRrec below.
                Flocal = StoreRoot & "REC\" & PCAPfiles(0) 'only tempory
                If VerboseLog Then
                    Meldung("Try to copy ID " + Cdata(0) & " in " & Flocal, False, False)
                Else
                    Meldung("Try to copy ID " + Cdata(0), False, False)
                End If
                SysStatus.Text = "Filecopy..."
                ' Bfile and ADim are form fields assigned before the worker starts; ADim is the
                ' numeric value of PCAPfiles(6) (0 if it does not start with a number).
                Bfile = Flocal
                ADim = Val(PCAPfiles(6))
                LabConv.Text = "File Copy "
                MyprogrB.Visible = True
                LabConv.Visible = True
                MyprogrB.Style = ProgressBarStyle.Marquee
                MyprogrB.MarqueeAnimationSpeed = 100
                bgw.WorkerSupportsCancellation = True

                bgw.RunWorkerAsync()
                ' This loop keeps the UI responsive through DoEvents, and the method goes no
                ' further until MyprogrB is hidden elsewhere.
                Do
                    Application.DoEvents()
                    Wait(myCPUdelay)
                Loop While MyprogrB.Visible = True
                If bakgrwfail Then
                    bakgrwfail = False
                    Meldung("Background Worker fails in Save File", True, False)
                    ListView1.Items.Clear()
                End If
                ' The worker is cancelled and disposed after every save, whether it reported a
                ' failure or not.
                bgw.CancelAsync()
                bgw.Dispose()
                MyprogrB.Style = ProgressBarStyle.Blocks
                If VerboseLog Then
                    Meldung("Try to rename file " & Flocal & " in " & CDRrec, False, False)
                Else
                    Meldung("Try to rename", False, False)
                End If
                Ftarget = StoreRoot & "REC\" & CDRrec
                ' A file already under the target name is removed first so that the rename below
                ' does not fail on an existing file.
                If My.Computer.FileSystem.FileExists(Ftarget) Then
                    Meldung("TMP File exist - delete " & Ftarget, False, False)
                    Try
                        My.Computer.FileSystem.DeleteFile(Ftarget)
                    Catch ex As Exception
                        Meldung("Error in TTMP File delete " & Ftarget & Err.Number.ToString, False, False)
                    End Try
                End If
                ' A local copy under 10000 bytes ends the whole method; it stays under its
                ' temporary name with no conversion, XML record or reporting.
                If My.Computer.FileSystem.GetFileInfo(Flocal).Length < 10000 Then
                    Meldung("Do not consider File because file to short. File on CF: " & PCAPfiles(4) & " Lenght = " & PCAPfiles(6) & " File on local directory: " & Flocal & " Lenght = " & My.Computer.FileSystem.GetFileInfo(Flocal).Length.ToString, False, False)
                    Exit Sub
                End If
                ' RenameFile takes only the new file name, so the file stays in the REC folder.
                My.Computer.FileSystem.RenameFile(Flocal, CDRrec)
            Catch ex As Exception
                savenotOK = True
                bgw.CancelAsync()
                ' Error 57 is reported as a device I/O failure. In every case the method still
                ' goes on to conversion below.
                If Err.Number <> 57 Then
                    FileC = "Error " & Err.Number.ToString & " in in rename PCAP file: "
                    If Flocal <> "" Then FileC += Flocal
                Else
                    FileC = "Device I/O error file transfer fails"
                End If
                Meldung(FileC, True, True)
                Disklamp.BackColor = Color.Red
                RecLastMaster.Text = FileC
            End Try
            LabConv.Text = "Converting..."
            KonDispatch(StoreRoot & "REC\" & CDRrec, mysearch) ' Move Mux, XML Convert
            Try
                ' Mid up to the position of ".pcap" keeps the dot, so "x_y.pcap" gives "x_y." and
                ' the XML name "x_y.xml".
                fi = InStr(CDRrec, ".pcap")
                If fi > 0 Then
                    SicherheitsXML()
                    ' Closing file number 77 first releases any handle left open under that number
                    ' before the file is opened again for appending.
                    FileClose(77)
                    FileOpen(77, StoreRoot & "REC\" & Mid(CDRrec, 1, fi) & "xml", OpenMode.Append, OpenAccess.ReadWrite)
                    PrintLine(77, AESver(PCAPfiles(2)))
                    FileClose(77)
                    ' XMLfe is set only when CDRrec contains ".pcap"; otherwise the move below
                    ' uses whatever value XMLfe already holds.
                    XMLfe = StoreRoot & "REC\" & Mid(CDRrec, 1, fi) & "xml"
                End If
            Catch ex As Exception
                savenotOK = True
                Meldung("Error in Saving XML Data", True, True)
                Disklamp.BackColor = Color.Red
                RecLastMaster.Text = "Error in Saving XML Data"
            End Try
            Try
                ' The XML record is moved into the ActPath folder with XMLextension, overwriting a
                ' file of the same name, and is backed up only when a CDR store path is set.
                My.Computer.FileSystem.MoveFile(XMLfe, StoreRoot & ActPath & Mid(CDRrec, 1, InStr(CDRrec, ".pcap")) & XMLextension, True)
                If Konfig.CDRStorepath.Text <> "" Then
                    DoBackup(StoreRoot & ActPath & Mid(CDRrec, 1, InStr(CDRrec, ".pcap")) & XMLextension, Mid(CDRrec, 1, InStr(CDRrec, ".pcap")) & XMLextension)
                End If
            Catch ex As Exception
                savenotOK = True
                Meldung("Error in copy xml files", True, False)
            End Try
            Try
                ' NoCDR when call convert is complete delete CDR used for daily CDR file (with GPL always deleted)
                If Konfig.NoCDR.Checked Then My.Computer.FileSystem.DeleteFile(StoreRoot & ActPath & Mid(CDRrec, 1, InStr(CDRrec, ".pcap")) & XMLextension)
            Catch ex As Exception
                savenotOK = True
                Meldung("Error in delete xml files", True, False)
            End Try
            Fbase = CDRrec
            ' Fbase is CDRrec without ".pcap" and anything after it.
            Fbase = Mid(Fbase, 1, InStr(Fbase, ".pcap") - 1)
            FileC = Fbase
            If myTAN <> "" Then
                Try
                    ' With a TAN, the stored file base followed by myExtension is renamed to
                    ' include "T" and the TAN, for example "base" with TAN "42" becomes "baseT42".
                    ' FileC follows the rename so reporting uses the current name.
                    Flocal = Fbase & "T" & myTAN
                    Fbase += myExtension
                    If My.Computer.FileSystem.FileExists(StoreRoot & ActPath & Fbase) Then
                        My.Computer.FileSystem.RenameFile(StoreRoot & ActPath & Fbase, Flocal & myExtension)
                        FileC = Flocal
                    Else
                        Meldung(StoreRoot & ActPath & Fbase & " not found in TAN store ", True, False)
                    End If
                Catch ex As Exception
                    Meldung("Event:" & Str(Err.Number) & " in TAN adding " & myTAN, True, False)
                End Try
            End If
            ' Reporting and NrRecSchreiben run only when SaveIt was True, including after the
            ' earlier steps caught errors.
            ReportingSync(FileC & myExtension)
            NrRecSchreiben()
        End If

    End Sub


    ''' <summary>
    ''' Fetches the TCR/TMP listing and, if it mentions "TCA-" followed by Teiln, creates a marker
    ''' file named Fname in the FAV folder. The marker holds Fname as its only line.
    ''' </summary>
    Public Sub IstMarkiert(ByVal Fname As String, ByVal Teiln As String)
        Dim myTCR, Myfile, temp As String
        Dim MarkerInfo As System.IO.FileInfo
        ' Does nothing unless marking is switched on.
        If MarkingRecords = False Then Exit Sub
        Try
            SetupCFuser = UserBuffer.Text
            SetupCFpass = PasswBuffer.Text
            SetupCFpath = PathBuffer.Text
            SetupBasePath = BaseBuffer.Text
            temp = SetupCFpath
            ' A trailing slash is ensured before "TCR/TMP/" is appended, so "base" and "base/"
            ' both give "base/TCR/TMP/".
            If Mid(temp, Len(temp), 1) <> "/" Then temp += "/"
            temp += "TCR/TMP/"
            Dim ahs As DigestAuthFixer = New DigestAuthFixer(SetupBasePath, SetupCFuser, SetupCFpass) ' MD5 response
            Dim myHTMLstatus As String = Nothing
            myHTMLstatus = ahs.GrabResponse(temp, SetupBasePath, False, False, SetupCFuser, SetupCFpass, False, "")
            ' The match is a plain substring test, so "TCA-1" also matches a listing that only
            ' contains "TCA-12".
            If InStr(myHTMLstatus, "TCA-" & Teiln) = 0 Then Exit Sub
            Myfile = StoreRoot & "FAV\" & Fname
            myTCR = Mid(myHTMLstatus, InStr(myHTMLstatus, "TCA-" & Teiln), 32000)
            myTCR = Mid(myTCR, 1, InStr(myTCR, ".txt") + 3)
            MarkerInfo = New System.IO.FileInfo(Myfile)
            ' An existing marker is left untouched, so marking the same file twice does not add a
            ' second line.
            If MarkerInfo.Exists = False Then
                My.Computer.FileSystem.CreateDirectory(StoreRoot & "FAV\")
                FileClose(99)
                FileOpen(99, Myfile, OpenMode.Append, OpenAccess.ReadWrite)
                PrintLine(99, Fname)
                FileClose(99)
            End If
        Catch ex As Exception
            ' A 404 response from the listing is ignored without a message.
            If InStr(ex.Message, "(404") > 0 Then
            Else
                Meldung("Error in marking Files " & Err.Number, False, False)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the capture source; it returns at once when no result path is
    ''' configured.
    ''' </summary>
    Public Sub LadeListView()
        Dim thedir As String
        Dim viewer As DirectoryInfo
        Dim ffi As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        If Konfig.ResPath.Text = "" Then Exit Sub
        Dim PcapList As FileInfo()
        Dim myCount As Integer
        Dim PcapSorted As IOrderedEnumerable(Of FileInfo)
        Dim httpstore As DigestAuthFixer
        Dim FileL As String
        ' Without httpMap the list comes from a file system path: NWDisk.Tag plus myCFpath when
        ' the tag is set, otherwise an http or https address built from ResPath.
        If Not httpMap Then ' Enumerate Files in normal Mode with path
            Try
                ListView1.Items.Clear()

                If Konfig.NWDisk.Tag <> "" Then
                    thedir = Konfig.NWDisk.Tag + myCFpath
                ElseIf Konfig.HTTPS.Checked Then
                    thedir = "https://" & Konfig.ResPath.Text
                Else
                    thedir = "http://" & Konfig.ResPath.Text
                End If
                viewer = New DirectoryInfo(thedir)
                ffi = My.Computer.FileSystem.GetFiles(thedir) ' collect file list in thedir
                If ffi.Count <> 0 Then
                    PcapList = viewer.GetFiles("*.pcap")
                    ' Captures are listed oldest first by creation time.
                    PcapSorted = From fi In PcapList Order By fi.CreationTime
                    For myCount = 0 To PcapList.Count - 1
                        PCAPfiles(0) = PcapSorted(myCount).Name.ToString
                        PCAPfiles(1) = PcapSorted(myCount).CreationTime.ToString
                        PCAPfiles(2) = ""
                        PCAPfiles(3) = ApathAufl(thedir)
                        PCAPfiles(4) = ""
                        PCAPfiles(5) = ""
                        ' Each row is built from PCAPfiles, so after the loop PCAPfiles holds the
                        ' values of the newest capture.
                        itm = New ListViewItem(PCAPfiles)
                        ListView1.Items.Add(itm)
                    Next
                End If
            Catch ex As Exception
                ' Error 57 is skipped without a message or a red lamp.
                If Err.Number <> 57 Then
                    Meldung("Error in reading PCAP files", True, False)
                    PCAPlamp.BackColor = Color.Red
                    RecLastMaster.Text = "Error " & Err.Number.ToString & " in loading PCAP file list"
                End If
            End Try
        Else                    'New WC Reading Style
            Try
                SetupCFuser = UserBuffer.Text
                SetupCFpass = PasswBuffer.Text

                httpstore = New DigestAuthFixer(NetzwerkPfad, SetupCFuser, SetupCFpass) ' MD5 response
                FileL = Nothing
                FileL = httpstore.GrabResponse(myCFpath, NetzwerkPfad, False, False, SetupCFuser, SetupCFpass, False, "")
                ' An empty response leaves the current list as it is; only a non-empty listing
                ' clears the list and is decoded into new rows by WebStrgDecode.
                If Len(FileL) > 0 Then 'Status Array
                    ListView1.Items.Clear()
                    WebStrgDecode(FileL, myCFpath, NetzwerkPfad & myCFpath)
                End If
                FileL = ""
                ' A successful fetch resets Mark401, and the count is shown padded to four digits,
                ' so 7 shows as "0007".
                Mark401 = False
                FileDetect.Text = ListView1.Items.Count.ToString("0000")
            Catch ex As Exception
                ' The first 401 only sets Mark401; a second one without a success in between is
                ' reported.
                If InStr(ex.Message, "(401") > 0 Then
                    If Mark401 = False Then
                        Mark401 = True
                    Else
                        Meldung("Error 401 auth. failed " & myCFpath, True, False)
                    End If
                Else
                    Meldung("Error in loading Filelist " & Err.Number, True, False)
                End If
                ' myerrlc is reset to 0 after any error in the HTTP branch.
                myerrlc = 0
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True when Pfad exists, and False otherwise or when the check raises an error.
    ''' </summary>
    Private Function DateiDa(ByVal Pfad)
        Dim httpstore As DigestAuthFixer
        DateiDa = False
        Try
            If httpMap Then
                SetupCFuser = UserBuffer.Text
                SetupCFpass = PasswBuffer.Text
                httpstore = New DigestAuthFixer(NetzwerkPfad, SetupCFuser, SetupCFpass) ' MD5 response
                Dim FileL As String = ""
                FileL = httpstore.GrabResponse(myCFpath, NetzwerkPfad, False, False, SetupCFuser, SetupCFpass, False, "")
                If Len(FileL) > 0 Then 'Status Array
                    ' In HTTP mode the test is a substring search of the whole listing, so any
                    ' entry whose text contains Pfad counts as a match.
                    If InStr(FileL, Pfad) > 0 Then
                        DateiDa = True
                    End If
                End If
            Else
                If My.Computer.FileSystem.FileExists(Pfad) Then
                    DateiDa = True
                End If
            End If
        Catch ex As Exception
            Meldung("Error in checking file status " & Err.Number, False, False)
            DateiDa = False
        End Try
    End Function


End Class
