' Turns an HTML file listing into ListView rows, fetches one capture file on a BackgroundWorker,
' and adds security elements to an XML report. The seven-slot PCAPfiles array is the shared state.
' WebStrgDecode fills it for each row as name, time, XML text, search path, name prefix, date and
' size, then copies it into a ListViewItem. bgw_DoWork reads slots 0 and 3, and SicherheitsXML
' rewrites slot 2. DatumErkennen turns a date text into yyyy_MM_dd, or into an empty string, which
' the decoder treats as failure.
Imports System.Text
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Parses an HTML file listing row by row and adds one ListView row for each table row that
    ''' contains .pcap. IsWebDav picks the layout: False for plain table cells, True for WebDav class
    ''' markers. A date or time that cannot be read falls back to the current date and time, with a
    ''' warning.
    ''' </summary>
    Private Sub WebStrgDecode(ByVal mystring As String, ByVal myCFP As String, ByVal SuchPf As String)
        ' CFX holds the current row and, in the plain layout, is cut down cell by cell as it is
        ' read. CFinfo holds the text after a ">" or class marker. Dat carries the date, and later
        ' the date plus the time.
        Dim CFX, Dat, CFinfo As String
        Dim Pos, CFp2 As Integer
        Dim i, Posl As Integer

        Try

            Do

                ' Posl is the 1-based start of the first "</tr>". The loop condition guarantees
                ' one exists on every later pass. On the first pass a missing tag gives 0, an
                ' empty CFX and a single pass that adds nothing.
                Posl = InStr(mystring, "</tr>")
                ' Each pass takes one table row ending at </tr>. The end of the loop drops that
                ' row together with the five characters of "</tr>". Every Mid with 32000 within a
                ' row keeps at most that many characters of the rest.
                CFX = Mid(mystring, 6, Posl)

                If InStr(CFX, ".pcap") > 0 Then
                    ' All seven slots are cleared so that no value from the previous .pcap row
                    ' carries into this one.
                    For i = 0 To 6
                        PCAPfiles(i) = ""
                    Next i

                    ' vom http - Server laden

                    If Not (IsWebDav) Then 'Alter HTTP SERVER decode CF
                        ' Current hour and minute as two digits each, e.g. 9:05 gives "09" and
                        ' "05". They form the HHmm part of every fallback time below.
                        Dim Stunde As String = System.DateTime.Now.Hour.ToString("00")
                        Dim Minuten As String = DateTime.Now.Minute.ToString("00")

                        ' kein Datum in Haupt-Html-Datei

                        Dat = System.DateTime.Now.Date.ToString()

                        Try 'Datum aus pcap-info extrahieren

                            ' In the plain layout the date is the text between the first ">" of
                            ' the row and the next "<". If that text is empty, Dat keeps the
                            ' culture-formatted current date and only a warning is written.
                            Pos = InStr(CFX, ">")
                            CFinfo = Mid(CFX, Pos + 1, 32000)
                            CFp2 = InStr(CFinfo, "<")
                            If CFp2 > 1 Then   ' Zeitinfo vorhanden
                                ' DatumErkennen returns "" instead of throwing when the text is no
                                ' date, so the empty check is the only failure signal here.
                                Dat = DatumErkennen(Mid(CFinfo, 1, CFp2 - 1))
                                If Dat = "" Then
                                    Meldung("Warning: Date Error CF PNX " & CFX, True, False)
                                    Dat = System.DateTime.Now.Year.ToString("0000") & "_" & System.DateTime.Now.Month.ToString("00") & "_" & System.DateTime.Now.Day.ToString("00")
                                End If
                            Else ' Kein Zeitinfo 
                                Meldung("Warning: Date Error CF P2 " & CFX, True, False)
                            End If

                            ' Uhrzeit aus pcap-info extrahieren
                            CFp2 = InStr(CFX, "/td>") + 4
                            ' Each InStr of "/td>" plus 4 moves past one closing cell tag, and two
                            ' such skips reach the cell whose text is the time. If "/td>" is
                            ' missing, InStr gives 0, so the start becomes 4 and CFX only loses
                            ' its first three characters.
                            CFX = Mid(CFX, CFp2, 32000)
                            CFp2 = InStr(CFX, "/td>") + 4
                            CFX = Mid(CFX, CFp2, 32000)
                            Pos = InStr(CFX, ">")
                            CFinfo = Mid(CFX, Pos + 1, 32000)
                            CFp2 = InStr(CFinfo, "<")
                            If CFp2 > 1 Then   ' Uhrzeit vorhanden
                                ' The time is appended after a space and the joined text goes
                                ' through FormDate. Slots 1 and 5 are later cut from that result.
                                Dat = FormDate(Dat & " " & Mid(CFinfo, 1, CFp2 - 1))
                            Else ' Keine Uhrzeit
                                Meldung("Warning: Time Error CF P2 " & CFX, True, False)
                                ' Fallback form yyyy_MM_dd HHmm: characters 1 to 10 hold the date,
                                ' 11 the space and 12 to 15 the time. These are the positions the
                                ' Mid calls for slots 5 and 1 read.
                                Dat = System.DateTime.Now.Year.ToString("0000") & "_" & System.DateTime.Now.Month.ToString("00") & "_" & System.DateTime.Now.Day.ToString("00") & " " & Stunde & Minuten
                            End If


                        Catch ex As Exception  'Datum extrahieren
                            ' Any exception in the date or time steps lands here and sets the same
                            ' yyyy_MM_dd HHmm fallback. Dat is then non-empty, so size and name
                            ' are still read below.
                            Meldung("Warning: Time/Date Error " & Err.Number.ToString, True, False)
                            Dat = System.DateTime.Now.Year.ToString("0000") & "_" & System.DateTime.Now.Month.ToString("00") & "_" & System.DateTime.Now.Day.ToString("00") & " " & Stunde & Minuten
                        End Try
                        ' Size and name are read only in the Else branch. A row whose Dat ended
                        ' empty is still listed, but only with ".pcap" as its name and the search
                        ' path.
                        If Dat = "" Then
                            Meldung("Warning: No valid date/time " & Dat, True, False)
                            Dat = System.DateTime.Now.Year.ToString("0000") & "_" & System.DateTime.Now.Month.ToString("00") & "_" & System.DateTime.Now.Day.ToString("00") & Stunde & Minuten
                        Else

                            ' Paket 1

                            PCAPfiles(1) = Mid(Dat, 12, 4)   'Zeit
                            PCAPfiles(5) = Mid(Dat, 1, 10)   'Datum

                            ' Noedige Info fuer die WebDav und CF decode

                            CFp2 = InStr(CFX, "/td>") + 4
                            ' Two more "/td>" skips move two cells past the time cell. That cell's
                            ' text is stored in slot 6 as written, with no unit conversion, unlike
                            ' the WebDav layout.
                            CFX = Mid(CFX, CFp2, 32000)
                            CFp2 = InStr(CFX, "/td>") + 4
                            CFX = Mid(CFX, CFp2, 32000)
                            Pos = InStr(CFX, ">")
                            CFinfo = Mid(CFX, Pos + 1, 32000)
                            CFp2 = InStr(CFinfo, "<")
                            If CFp2 > 1 Then   ' Groesse vorhanden
                                PCAPfiles(6) = Mid(CFinfo, 1, CFp2 - 1)

                            Else ' Kein Groessenwert
                                Meldung("Warning: Size Error WD P2 " & CFX, True, False)
                            End If

                            ' CF Filename extrahieren 
                            Pos = InStr(CFX, myCFP)
                            ' The name is the text between the first occurrence of myCFP and the
                            ' next ".pcap". CFp2 > 1 rejects an empty name.
                            CFinfo = Mid(CFX, Pos + Len(myCFP), 32000)
                            CFp2 = InStr(CFinfo, ".pcap")
                            If CFp2 > 1 Then
                                PCAPfiles(0) = Mid(CFinfo, 1, CFp2 - 1)
                            Else ' Kein CF Dateiname vorhanden
                                Meldung("Warning: Name Error WD P2 " & CFX, True, False)
                            End If
                        End If
                    Else


                        ' vom http - Server laden WebDav 1
                        Dim Stunde As String = System.DateTime.Now.Hour.ToString("00")
                        Dim Minuten As String = DateTime.Now.Minute.ToString("00")

                        ' kein Datum in Haupt-Html-Datei

                        Dat = CStr(System.DateTime.Now.Date)

                        Try 'Datum aus pcap-info extrahieren

                            ' The WebDav layout marks cells by class. Pos + 10 skips the nine
                            ' characters of class="m" and one more character, so CFinfo starts at
                            ' the cell text. The part before the first space is the date and the
                            ' rest holds the time.
                            Pos = InStr(CFX, "class=" & Chr(34) & "m" & Chr(34))  'service=WEB
                            CFinfo = Mid(CFX, Pos + 10, 32000)
                            CFp2 = InStr(CFinfo, " ")
                            ' Without the class="m" marker, Pos is 0. The date then comes from
                            ' today and the time from the current clock, with no warning.
                            If Pos = 0 Then
                                Dat = System.DateTime.Now.Year.ToString("0000") & "_" & System.DateTime.Now.Month.ToString("00") & "_" & System.DateTime.Now.Day.ToString("00")
                                PCAPfiles(1) = Stunde & Minuten
                            Else
                                If CFp2 > 1 Then   ' Zeitinfo vorhanden
                                    Dat = DatumErkennen(Mid(CFinfo, 1, CFp2 - 1))
                                    If Dat = "" Then
                                        Meldung("Warning: Date Error WD PNX " & CFX, True, False)
                                        Dat = System.DateTime.Now.Year.ToString("0000") & "_" & System.DateTime.Now.Month.ToString("00") & "_" & System.DateTime.Now.Day.ToString("00")
                                        PCAPfiles(1) = Stunde & Minuten
                                    Else   ' Zeitdaten vorhanden
                                        Pos = InStr(CFinfo, "<")
                                        ' The time is read by fixed offsets after the space. For
                                        ' "14:32", characters 1-2 give "14", character 3 is the
                                        ' colon and characters 4-5 give "32", so slot 1 becomes
                                        ' "1432".
                                        PCAPfiles(1) = Mid(CFinfo, CFp2 + 1, 2) & Mid(CFinfo, CFp2 + 4, 2)

                                        ' FormDate gets the text after the space, cut where the
                                        ' "<" is found. If no "<" follows the space, Dat keeps the
                                        ' yyyy_MM_dd date and only a warning is written.
                                        If (Pos > CFp2) Then
                                            Dat = FormDate(Dat & " " & Mid(CFinfo, CFp2 + 1, (Pos - CFp2)))
                                        Else
                                            Meldung("Warning: Time Error WD P1 " & CFX, True, False)
                                        End If
                                    End If
                                Else ' Kein Zeitinfo 
                                    Meldung("Warning: Date Error WD P2 " & CFX, True, False)
                                    Dat = System.DateTime.Now.Year.ToString("0000") & "_" & System.DateTime.Now.Month.ToString("00") & "_" & System.DateTime.Now.Day.ToString("00")
                                    PCAPfiles(1) = Stunde & Minuten
                                End If
                            End If

                        Catch ex As Exception  'Datum extrahieren
                            Meldung("Warning: Time/Date WD Error " & Err.Number.ToString & " " & CFX, True, False)
                            Dat = System.DateTime.Now.Year.ToString("0000") & "_" & System.DateTime.Now.Month.ToString("00") & "_" & System.DateTime.Now.Day.ToString("00")
                            PCAPfiles(1) = Stunde & Minuten
                        End Try
                        ' Slot 1 has been set on every branch above, including the Catch. Slot 5
                        ' is set here whatever happened, so WebDav rows always carry both.
                        PCAPfiles(5) = Mid(Dat, 1, 10)

                        'Groessenwert
                        Pos = InStr(CFX, "class=" & Chr(34) & "s" & Chr(34))
                        ' The same offset of 10 skips class="s" and one character. Without the
                        ' marker, the size defaults to "10000".
                        CFinfo = Mid(CFX, Pos + 10, 32000)
                        CFp2 = InStr(CFinfo, "<")
                        If Pos = 0 Then
                            PCAPfiles(6) = "10000"
                        Else
                            If CFp2 > 1 Then   ' Groesse vorhanden
                                PCAPfiles(6) = Mid(CFinfo, 1, CFp2 - 1)
                                ' InStr serves as a condition, so any nonzero position counts as
                                ' found. Val reads only the leading number, so "1.5K" gives 1500
                                ' and "2M" gives 2000000. After the K step the text is all digits,
                                ' so the M step cannot apply as well.
                                If InStr(PCAPfiles(6), "K") Then
                                    PCAPfiles(6) = CLng(Val(PCAPfiles(6)) * 1000).ToString
                                End If
                                If InStr(PCAPfiles(6), "M") Then
                                    PCAPfiles(6) = CLng(Val(PCAPfiles(6)) * 1000 * 1000).ToString

                                End If

                            Else ' Kein Groessenwert
                                Meldung("Warning: Size Error WD P2 " & CFX, True, False)
                            End If
                        End If


                        ' CF Filename extrahieren 
                        Pos = InStr(CFX, "href=") + 6
                        ' Adding 6 to the position of "href=" skips those five characters and the
                        ' opening quote. If href= is missing, InStr gives 0 and the name search
                        ' starts at the sixth character of the row.
                        CFinfo = Mid(CFX, Pos, 32000)
                        CFp2 = InStr(CFinfo, ".pcap")
                        If CFp2 > 1 Then
                            PCAPfiles(0) = Mid(CFinfo, 1, CFp2 - 1)
                        Else ' Kein CF Dateiname vorhanden
                            Meldung("Warning: Name Error WD P2 " & CFX, True, False)
                        End If

                    End If

                    PCAPfiles(2) = ""
                    PCAPfiles(3) = SuchPf

                    ' Slot 4 takes the name up to its first "-", e.g. "abc-01" gives "abc". A name
                    ' without "-", or one starting with it, leaves slot 4 empty.
                    If InStr(PCAPfiles(0), "-") > 1 Then
                        PCAPfiles(4) = Mid(PCAPfiles(0), 1, InStr(PCAPfiles(0), "-") - 1)
                    Else
                        PCAPfiles(4) = ""
                    End If

                    ' PCAPfiles(5) erledigt oben

                    PCAPfiles(0) = PCAPfiles(0) & ".pcap"

                    ' The ListViewItem constructor uses slot 0 as the item text and slots 1 to 6
                    ' as subitems, so the column order follows the slot numbers.
                    itm = New ListViewItem(PCAPfiles)
                    ListView1.Items.Add(itm)

                End If

                mystring = Mid(mystring, Posl + 5)

            Loop Until InStr(mystring, "</tr>") = 0

        Catch ex As Exception
            ' Any exception ends the whole loop. Rows already added to ListView1 stay, and the
            ' remaining rows are not read.
            Meldung("Error in http decode " & Err.Number.ToString, True, True)
        End Try

    End Sub


    ''' <summary>
    ''' Assigns Datum to a DateTime through Visual Basic's late-bound conversion, which follows the
    ''' current culture, and returns the date as yyyy_MM_dd text. A value that does not convert
    ''' writes an error message and yields "" instead of an exception, and callers compare the
    ''' Object result with "".
    ''' </summary>
    Public Function DatumErkennen(ByVal Datum) As Object

        Dim asDate As DateTime
        Dim sDay, sMonth, sYear As String

        Try
            asDate = Datum
            sDay = asDate.Day.ToString("00")
            sMonth = asDate.Month.ToString("00")
            sYear = asDate.Year.ToString("0000")

            DatumErkennen = sYear & "_" & sMonth & "_" & sDay

        Catch ex As Exception
            Meldung("Error in Time decoding " & Err.Number.ToString, True, True)
            DatumErkennen = ""
        End Try

    End Function


    ''' <summary>
    ''' Hides MyprogrB and LabConv once the worker has ended.
    ''' </summary>
    Private Sub bgw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw.RunWorkerCompleted
        MyprogrB.Visible = False
        LabConv.Visible = False
    End Sub


    ''' <summary>
    ''' Runs on the BackgroundWorker's thread. It removes any existing Bfile, then passes slots 0
    ''' and 3, the credentials and Bfile to DigestAuthFixer.GrabResponse, and records the outcome in
    ''' bakgrwfail.
    ''' </summary>
    Sub bgw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgw.DoWork

        Dim Response As String
        Dim HTTPrequest As DigestAuthFixer

        Try

            If My.Computer.FileSystem.FileExists(Bfile) Then
                Meldung("File exist - delete " & Bfile, False, False)
                Try

                    Dim File1 As New System.IO.FileInfo(Bfile)
                    ' A read-only file cannot be deleted, so the flag is removed first. Xor clears
                    ' it here because the check above shows it is set. A failed delete is only
                    ' logged, and the request still runs.
                    If (File1.Attributes And System.IO.FileAttributes.ReadOnly) Then
                        File1.Attributes = File1.Attributes Xor IO.FileAttributes.ReadOnly
                    End If

                    My.Computer.FileSystem.DeleteFile(Bfile)


                Catch ex As Exception
                    Meldung("Error in File delete " & Bfile & Err.Number.ToString, False, False)
                End Try
            End If

            HTTPrequest = New DigestAuthFixer(NetzwerkPfad, SetupCFuser, SetupCFpass)

            Response = ""
            Response = HTTPrequest.GrabResponse(PCAPfiles(0), PCAPfiles(3), False, False, SetupCFuser, SetupCFpass, True, Bfile)

            ' Failure is signalled by the response text, not an exception. A result starting with
            ' "Fehler" sets bakgrwfail and anything else clears it.
            If Mid(Response, 1, 6) = "Fehler" Then
                Meldung("Error in Copy PCAP from CF/webdav " & Response, True, False)
                bakgrwfail = True
            Else
                bakgrwfail = False
            End If

        Catch ex As Exception
            Dim Meld As String = "External Error in getting File from CF. Check max. File size. Error " & Err.Number.ToString
            ' The worker thread leaves the controls to the form's thread.
            Me.Invoke(Sub()
                          Meldung(Meld, True, True)
                          Disklamp.BackColor = Color.Red
                          RecLastMaster.Text = Meld
                      End Sub)

        End Try

    End Sub


    ''' <summary>
    ''' Returns the UTF-8 bytes of s, where each non-ASCII character takes two to four bytes.
    ''' </summary>
    Private Function TextString2Bytes(ByVal s As String) As Byte()

        Return UTF8Encoding.UTF8.GetBytes(s)

    End Function


    ''' <summary>
    ''' Parses the XML text in slot 2 and compares the time in its utc= attribute with OrgDate. It
    ''' then appends seven elements under report/summary and writes the document back to slot 2.
    ''' mvel records the last step reached, so the error messages show where processing stopped.
    ''' </summary>
    Private Sub SicherheitsXML()

        Dim doc As New XmlDocument()
        Dim otext As String
        Dim mvel As Integer = 0

        ' With no resolver, loading slot 2 does not fetch external DTDs or entities.
        doc.XmlResolver = Nothing

        Try

            Dim MZ1 As Integer
            Dim root, element As XmlNode
            Dim attribute As XmlAttribute
            Dim d1, d2 As Date
            MZ1 = 0
            otext = ""
            Try
                ' If slot 2 is not well-formed XML, the inner Catch logs it and the time check is
                ' skipped.
                doc.InnerXml = PCAPfiles(2)
                'XML - Teil speichern

                mvel = 4
                ' From the first "utc=", up to 100 characters are taken. The five characters
                ' starting two before the first colon are kept, so utc="...T14:32:05" yields
                ' "14:32". Without "utc=", otext stays "".
                MZ1 = InStr(PCAPfiles(2), "utc=")
                If MZ1 > 0 Then
                    mvel = 5
                    otext = Mid(PCAPfiles(2), MZ1, 100)
                    mvel = 6
                    MZ1 = InStr(otext, ":")
                    mvel = 7
                    If MZ1 > 0 Then
                        mvel = 8
                        otext = Mid(otext, MZ1 - 2, 5)
                    End If
                End If
                Try

                    ' Convert.ToDateTime reads a time-only text such as "14:32" as that time on
                    ' today's date. An empty otext makes it throw, and only the time warning is
                    ' written.
                    d1 = Convert.ToDateTime(OrgDate)
                    mvel = 1
                    d2 = Convert.ToDateTime(otext)
                    mvel = 2
                    If FileConvert = False Then
                        ' DateDiff counts minutes from d2 to d1, so only an OrgDate more than 120
                        ' minutes later than the utc time is flagged. An earlier OrgDate gives a
                        ' negative count. The check is skipped while FileConvert is True.
                        If (DateDiff(DateInterval.Minute, d2, d1) > 120) Then
                            mvel = 3
                            SecFC = Convert.ToDateTime(OrgDate)
                            Meldung("Date Time error. Possible Manipulation detected in file " & PCAPfiles(0), True, False)
                        End If
                    End If

                Catch ex As Exception
                    Meldung("Time error in add Security Info " & Err.Number.ToString & " - OrgDate:" & OrgDate & " - MCS:" & otext & " - mvel:" & mvel.ToString, True, False)
                End Try
            Catch ex As Exception
                Meldung("xml error in add Security Info " & Err.Number.ToString & " - Pcapf2:" & PCAPfiles(2) & " MZ:" & MZ1.ToString & " MCS:" & otext & " - mvel:" & mvel.ToString, True, False)
            End Try

            mvel = 10

            ' SelectSingleNode returns Nothing when report/summary is absent. AppendChild then
            ' throws, and the outer Catch leaves slot 2 unchanged.
            root = doc.SelectSingleNode("report/summary")
            ' Each element gets one attribute of its own name, e.g. <SecFN SecFN="..."/>. They are
            ' appended in the order SecFN, SecFL, SecFW, SecFC, Note, Build, Ext1, and Note and
            ' Ext1 get empty values.
            element = doc.CreateNode(XmlNodeType.Element, "SecFN", "")
            attribute = doc.CreateAttribute("SecFN")
            attribute.Value = SecFN
            mvel = 11
            element.Attributes.Append(attribute)
            root.AppendChild(element)

            element = doc.CreateNode(XmlNodeType.Element, "SecFL", "")
            attribute = doc.CreateAttribute("SecFL")
            attribute.Value = CStr(SecFL)
            mvel = 12
            element.Attributes.Append(attribute)
            root.AppendChild(element)

            element = doc.CreateNode(XmlNodeType.Element, "SecFW", "")
            attribute = doc.CreateAttribute("SecFW")
            attribute.Value = CStr(SecFW)
            mvel = 13
            element.Attributes.Append(attribute)
            root.AppendChild(element)

            element = doc.CreateNode(XmlNodeType.Element, "SecFC", "")
            attribute = doc.CreateAttribute("SecFC")
            attribute.Value = CStr(SecFC)
            mvel = 14
            element.Attributes.Append(attribute)
            root.AppendChild(element)

            element = doc.CreateNode(XmlNodeType.Element, "Note", "")
            attribute = doc.CreateAttribute("Note")
            attribute.Value = ""
            mvel = 15
            element.Attributes.Append(attribute)
            root.AppendChild(element)

            element = doc.CreateNode(XmlNodeType.Element, "Build", "")
            attribute = doc.CreateAttribute("Build")
            attribute.Value = Build
            mvel = 16
            element.Attributes.Append(attribute)
            root.AppendChild(element)

            element = doc.CreateNode(XmlNodeType.Element, "Ext1", "")
            attribute = doc.CreateAttribute("Ext1")
            attribute.Value = ""
            mvel = 17
            element.Attributes.Append(attribute)
            root.AppendChild(element)

            mvel = 18
            ' Slot 2 is rewritten only after all seven elements are appended. An exception before
            ' this point leaves it as it was.
            PCAPfiles(2) = doc.InnerXml

        Catch ex As Exception
            If Not (Err.Number = 0) Then
                Meldung("error in adding Security Info" & Err.Number.ToString & " - " & mvel.ToString, True, False)
            End If
        End Try

    End Sub


End Class
