' Turns one XML call ticket into the form's shared arrays. XMLDecoder reads each record element
' into the Rdata table. It then scans those rows against the Agent table and fills Cdata with the
' matched agent, the other party and the call's fixed fields, and sets RecordGef and Agentgef to
' give the result. Rdata, Cdata, PCAPfiles, myTAN and both flags live at form level, so a caller
' reads them right after XMLDecoder returns, and the next ticket overwrites them. eMailSenden
' stands apart: it collects the names of status controls shown in red and mails them, with the
' last message and error, using the account fields on Konfig.
Imports System.Xml

Partial Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Rdata columns: 0 id, 1 and 2 first ep1 number and name or dn, 3 and 4 first ep2 number and
    ''' name, 5 direction, 6 alert seconds, 7 pbx, 8 time, 9 to 12 the same four endpoint fields
    ''' from later events (each later value overwrites the one before), 13 call seconds. Cdata gets
    ''' 1 agent number, 2 agent name, 3 and 4 the other party's number and name, 0 and 5 to 8 from
    ''' the match row, and 9 the call end in minutes after midnight.
    ''' </summary>
    Public Sub XMLDecoder(Mystring As String)

        Dim RiBezz As String
        Dim Ipduration As String = ""
        Dim ICinTime As Integer
        Dim i, r, Rcl1, Rcl2, Rcl3, RclMax, MatchRow As Integer
        Dim RSi As String
        Dim AgentMatched As Boolean
        Dim Rec1, Rec2, Rec3 As String
        Dim RecL1, RecL2, RecL3 As String
        Dim q1, q2, q3, q4 As Boolean
        Dim XMLRecords As XmlNodeList
        Dim MyXDoc As XmlDocument
        Dim MyNamespa As XmlNamespaceManager
        Dim RecN As Integer
        Dim TANfound, TicketIP As Boolean
        Dim recordNode As XmlNode
        Dim Ep1Number, Ep2Number As String


        Try
            RecordGef = False
            Agentgef = False
            ' Row 0 is unused. Records go into rows 1 to 99, and any values from the previous
            ' ticket are cleared, also when this ticket can't be read.
            ReDim Rdata(99, 13)
            MyXDoc = New XmlDocument
            MyXDoc.XmlResolver = Nothing
            MyXDoc.LoadXml(Mystring)
            ' The raw ticket is stored once it has parsed as XML, so it is kept even when a record
            ' later fails to decode.
            PCAPfiles(2) = Mystring
            ' GetElementsByTagName finds record elements at any depth in document order, so row
            ' numbers follow the order of the ticket.
            XMLRecords = MyXDoc.GetElementsByTagName("record")
            MyNamespa = New XmlNamespaceManager(MyXDoc.NameTable)
            RecN = 0
            myTAN = ""
            Ep1Number = ""
            Ep2Number = ""
            TANfound = False


            For Each recordNode In XMLRecords
                RecN += 1
                ' A ticket with more than 99 records keeps only the first 99.
                If RecN > 99 Then Exit For
                ' The descendant:: queries search the whole record subtree. A record missing one
                ' of these elements throws, and the outer Catch then ends decoding of the whole
                ' ticket, keeping the rows already filled.
                Rdata(RecN, 0) = recordNode.SelectSingleNode("descendant::id").InnerText 'ID
                Rdata(RecN, 6) = recordNode.SelectSingleNode("descendant::alert-duration").OuterXml 'Ring
                ' The value is cut from the element's markup text: skip the 8 characters of
                ' seconds= plus the opening quote, take 10 characters, then stop at the next
                ' quote. For example, seconds="12" /> gives 12" /> and then 12.
                Rdata(RecN, 6) = Mid(Rdata(RecN, 6), InStr(Rdata(RecN, 6), "seconds=") + 9, 10)
                Rdata(RecN, 6) = Mid(Rdata(RecN, 6), 1, InStr(Rdata(RecN, 6), Chr(34)) - 1)
                Rdata(RecN, 7) = recordNode.SelectSingleNode("descendant::pbx").InnerText 'PBX
                ' Kept as markup text. CDate parses it later to work out Cdata(9).
                Rdata(RecN, 8) = recordNode.SelectSingleNode("descendant::time").InnerXml
                Rdata(RecN, 5) = recordNode.SelectSingleNode("descendant::dir").InnerText 'DIR
                Ipduration = recordNode.SelectSingleNode("descendant::call-duration").OuterXml
                Ipduration = Mid(Ipduration, InStr(Ipduration, "seconds=") + 9, 10)
                Ipduration = Mid(Ipduration, 1, InStr(Ipduration, Chr(34)) - 1)
                Rdata(RecN, 13) = Ipduration
                ' Any direction other than "o" becomes "i". With SwapIO at 0 the two are then
                ' swapped, so a ticket "o" is stored as "i" and anything else as "o".
                If Rdata(RecN, 5) <> "o" Then Rdata(RecN, 5) = "i"
                If SwapIO = 0 Then
                    If Rdata(RecN, 5) = "o" Then
                        Rdata(RecN, 5) = "i"
                    Else
                        Rdata(RecN, 5) = "o"
                    End If
                End If
                ' "flow" is looked up as a direct child of the record. The first value given to
                ' ChildN is replaced by the For Each below.
                Dim flownodes As XmlNode = recordNode.SelectSingleNode("flow") 'pointer to flow-nodes 
                Dim ChildN As XmlNode = flownodes.SelectSingleNode("ev")  'pointer to flow childnodes
                MYconnect = 0
                ' Reset per record. Once an event whose type begins with cct or ct has been seen,
                ' the ep1 fields of that event and of every later event in this record are
                ' ignored, while ep2 fields are still read.
                TicketIP = False
                For Each ChildN In flownodes 'all childnodes (ev) in flow
                    Try

                        ' The test looks at the whole flow, not at the single event. If "status"
                        ' appears anywhere in it, every event is decoded; if not, each event
                        ' clears the record's id.
                        If InStr(flownodes.InnerXml, "status") > 0 Then
                            MYconnect = 1
                            If InStr(ChildN.OuterXml, "type=" & Chr(34) & "cct") > 0 Or InStr(ChildN.OuterXml, "type=" & Chr(34) & "ct") > 0 Then TicketIP = True
                            If TicketIP = False Then
                                If InStr(ChildN.OuterXml, "ep1_number") > 0 Then
                                    ' Ep1Number and Ep2Number are reset only once per ticket. The TAN
                                    ' check below can therefore see numbers carried over from an
                                    ' earlier event or record.
                                    Ep1Number = ChildN.Attributes("ep1_number").Value.ToString.Replace(Chr(34), "")
                                    ' The first value a record meets goes to the main column and
                                    ' any later one to the second column, so column 9 ends up with
                                    ' the last ep1 number after the first.
                                    If Rdata(RecN, 1) = "" Then
                                        Rdata(RecN, 1) = Ep1Number
                                    Else
                                        Rdata(RecN, 9) = Ep1Number
                                    End If
                                End If
                                If InStr(ChildN.OuterXml, "ep1_name") > 0 Then

                                    If Rdata(RecN, 2) = "" Then
                                        Rdata(RecN, 2) = ChildN.Attributes("ep1_name").Value.ToString.Replace(Chr(34), "")
                                    Else
                                        Rdata(RecN, 10) = ChildN.Attributes("ep1_name").Value.ToString.Replace(Chr(34), "")
                                    End If
                                End If
                                ' Name and dn share columns 2 and 10, and whichever comes first
                                ' takes column 2. An event carrying both puts its name into column
                                ' 2 and its dn into column 10.
                                If InStr(ChildN.OuterXml, "ep1_dn") > 0 Then
                                    If Rdata(RecN, 2) = "" Then
                                        Rdata(RecN, 2) = ChildN.Attributes("ep1_dn").Value.ToString.Replace(Chr(34), "")
                                    Else
                                        Rdata(RecN, 10) = ChildN.Attributes("ep1_dn").Value.ToString.Replace(Chr(34), "")
                                    End If
                                End If

                            End If
                            If InStr(ChildN.OuterXml, "ep2_name") > 0 Then
                                If Rdata(RecN, 4) = "" Then
                                    Rdata(RecN, 4) = ChildN.Attributes("ep2_name").Value.ToString.Replace(Chr(34), "")
                                Else
                                    Rdata(RecN, 12) = ChildN.Attributes("ep2_name").Value.ToString.Replace(Chr(34), "")
                                End If
                            End If
                            If InStr(ChildN.OuterXml, "ep2_number") > 0 Then
                                Ep2Number = ChildN.Attributes("ep2_number").Value.ToString.Replace(Chr(34), "")
                                If Rdata(RecN, 3) = "" Then
                                    Rdata(RecN, 3) = Ep2Number
                                Else
                                    Rdata(RecN, 11) = Ep2Number
                                End If
                            End If
                            ' Example with TANxml "77" and TANlen 2: an Ep2Number of 77123456
                            ' starts with the prefix and is longer than it, so it becomes myTAN.
                            ' When both numbers qualify, Ep2Number wins because it is checked
                            ' last. A found TAN stays in myTAN for the rest of the ticket until a
                            ' later match replaces it.
                            If TANlen <> 0 Then
                                If Mid(Ep1Number, 1, TANlen) = TANxml AndAlso Len(Ep1Number) > TANlen Then
                                    myTAN = Ep1Number
                                    TANfound = True
                                End If
                                If Mid(Ep2Number, 1, TANlen) = TANxml AndAlso Len(Ep2Number) > TANlen Then
                                    myTAN = Ep2Number
                                    TANfound = True
                                End If
                                If TANfound = True Then
                                    TANfound = False
                                    If Len(myTAN) > TANlen Then
                                        ' Up to six characters after the prefix pass through Val,
                                        ' so 77123456 gives 123456 and is kept. 77012345 gives
                                        ' 12345, which loses its leading zero, fails the length
                                        ' test and leaves myTAN empty.
                                        myTAN = Val(Mid(myTAN, TANlen + 1, 6)).ToString
                                        myTAN = LTrim(RTrim(myTAN))
                                        If Len(myTAN) <> 6 Then myTAN = ""
                                    End If
                                End If
                            End If


                        Else
                            Rdata(RecN, 0) = ""
                        End If
                    Catch ex As Exception
                        ' A failing event is reported here and the loop goes on with the next
                        ' event of the same record.
                        Meldung("Error " & Err.Number.ToString & " in XML node decoding", True, False)
                    End Try

                Next

                ' A record whose flow has no events, or has no "status", ends with an empty id.
                If MYconnect <> 1 Then Rdata(RecN, 0) = ""

            Next


            For i = 1 To 10
            Next
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in XML Field assign", True, False)
        End Try

        ' Only slots 0 to 8 are emptied here. Slot 9 is reset by the ReDim or by the clear loop in
        ' the no-agent branch.
        For i = 0 To 8
            Cdata(i) = ""
        Next

        ' Only row 1 decides. If the first record had no status or failed to decode, the ticket
        ' counts as having no record, even when later rows hold data.
        If Rdata(1, 0) = "" Then
            RecordGef = False
            Agentgef = False
        Else
            ReDim Cdata(9)
            AgentMatched = False
            RiBezz = ""
            ICinTime = 0
            RSi = ""
            Try
                AgentMatched = False
                Rec1 = ""
                Rec2 = ""
                Rec3 = ""
                RecL1 = ""
                RecL2 = ""
                RecL3 = ""
                r = 1
                Do
                    ' The first row without an ep1 number ends the scan, and rows after it are not
                    ' examined.
                    If Rdata(r, 1) = "" Then Exit Do
                    ' Agent numbers are tried first. Once any agent has matched in this row, the
                    ' name test below is skipped for every later agent, but later agents can still
                    ' fill other slots by number.
                    For u = 0 To RAgentCNT - 1
                        If Agent(u, 0) <> "" Then
                            ' Select Case takes the first equal column in the order 1, 3, 9, 11,
                            ' so one agent fills at most one slot. The slot index records which
                            ' endpoint is the agent: 1 first ep1, 2 first ep2, 3 later ep1, 4
                            ' later ep2.
                            Select Case Agent(u, 0)
                                Case Rdata(r, 1)
                                    AgentMatched = True
                                    q1 = True
                                    Cdata(1) = Rdata(r, 1)
                                Case Rdata(r, 3)
                                    AgentMatched = True
                                    q2 = True
                                    Cdata(2) = Rdata(r, 3)
                                Case Rdata(r, 9)
                                    AgentMatched = True
                                    q3 = True
                                    Cdata(3) = Rdata(r, 9)
                                Case Rdata(r, 11)
                                    AgentMatched = True
                                    q4 = True
                                    Cdata(4) = Rdata(r, 11)
                            End Select
                        End If
                        If AgentMatched = False Then
                            If Agent(u, 1) <> "" Then
                                ' A name match stores the agent's configured number Agent(u, 0),
                                ' not the number in the record.
                                Select Case Agent(u, 1)
                                    Case Rdata(r, 2)
                                        AgentMatched = True
                                        q1 = True
                                        Cdata(1) = Agent(u, 0)
                                    Case Rdata(r, 4)
                                        AgentMatched = True
                                        q2 = True
                                        Cdata(2) = Agent(u, 0)
                                    Case Rdata(r, 10)
                                        AgentMatched = True
                                        q3 = True
                                        Cdata(3) = Agent(u, 0)
                                    Case Rdata(r, 12)
                                        AgentMatched = True
                                        q4 = True
                                        Cdata(4) = Agent(u, 0)
                                End Select
                            End If
                        End If
                    Next


                    If AgentMatched = True Then
                        MatchRow = r
                        ' The text after the first "--" in PCAPfiles(0), up to the first dot,
                        ' becomes RSi, so x--123.wav gives 123. If there is no dot within 30
                        ' characters, RSi is empty.
                        If InStr(PCAPfiles(0), "--") > 0 Then
                            RSi = Mid(PCAPfiles(0), InStr(PCAPfiles(0), "--") + 2, 30)
                            If InStr(RSi, ".") > 0 Then
                                RSi = Mid(RSi, 1, InStr(RSi, ".") - 1)
                            Else
                                RSi = ""
                            End If
                        End If
                        ' Rows whose first ep2 number equals IndFull or IndXML are skipped even
                        ' when an agent matched in them.
                        If Rdata(r, 3) <> IndFull And Rdata(r, 3) <> IndXML Then
                            ' Slots are checked in the order 1, 2, 3, 4, and the first one set
                            ' decides which endpoint is the agent. The other three numbers become
                            ' candidates Rec1 to Rec3, with labels RecL1 to RecL3 and lengths Rcl1
                            ' to Rcl3.
                            If Cdata(1) <> "" Then
                                Cdata(2) = Rdata(r, 2)
                                ' With Lines set, the record's own ep1 number replaces an agent
                                ' number that came from a name match.
                                If Lines = True Then Cdata(1) = Rdata(r, 1)
                                Rcl1 = Len(Rdata(r, 3))
                                Rcl2 = Len(Rdata(r, 9))
                                Rcl3 = Len(Rdata(r, 11))
                                Rec1 = Rdata(r, 3)
                                Rec2 = Rdata(r, 9)
                                Rec3 = Rdata(r, 11)
                                If Rec2 = "" And Rec3 = "" Then
                                    If Rdata(r, 1) <> "" Then
                                        Rec2 = Rdata(r, 1)
                                        RecL2 = Rdata(r, 2)
                                    End If
                                Else


                                    RecL2 = Rdata(r, 10)
                                End If
                                RecL1 = Rdata(r, 4)
                                RecL3 = Rdata(r, 12)
                                If Lines = True Then Rec1 = Rec3
                            Else
                                If Cdata(2) <> "" Then
                                    Cdata(1) = Cdata(2)
                                    Cdata(2) = Rdata(r, 4)
                                    Rcl1 = Len(Rdata(r, 1))
                                    Rcl2 = Len(Rdata(r, 9))
                                    Rcl3 = Len(Rdata(r, 11))
                                    Rec1 = Rdata(r, 1)
                                    Rec2 = Rdata(r, 9)
                                    Rec3 = Rdata(r, 11)
                                    RecL1 = Rdata(r, 2)
                                    RecL2 = Rdata(r, 10)
                                    RecL3 = Rdata(r, 12)
                                Else
                                    If Cdata(3) <> "" Then
                                        Cdata(1) = Cdata(3)

                                        Cdata(2) = Rdata(r, 10)
                                        Rcl1 = Len(Rdata(r, 1))
                                        Rcl2 = Len(Rdata(r, 3))
                                        Rcl3 = Len(Rdata(r, 11))
                                        Rec1 = Rdata(r, 1)
                                        Rec2 = Rdata(r, 3)
                                        Rec3 = Rdata(r, 11)
                                        RecL1 = Rdata(r, 2)
                                        RecL2 = Rdata(r, 4)
                                        RecL3 = Rdata(r, 12)


                                    Else
                                        Cdata(1) = Cdata(4)
                                        Cdata(2) = Rdata(r, 12)
                                        Rcl1 = Len(Rdata(r, 1))
                                        Rcl2 = Len(Rdata(r, 3))
                                        Rcl3 = Len(Rdata(r, 9))
                                        Rec1 = Rdata(r, 1)
                                        Rec2 = Rdata(r, 3)
                                        Rec3 = Rdata(r, 9)
                                        RecL1 = Rdata(r, 2)
                                        RecL2 = Rdata(r, 4)
                                        RecL3 = Rdata(r, 10)
                                    End If
                                End If
                            End If
                            RclMax = Rcl1
                            ' This comes after RclMax takes Rcl1 but before Rcl3 is compared, so a
                            ' Rec3 that begins with TANxml gets length 0 and can't win the length
                            ' choice. The Lines branch takes Rec3 regardless.
                            If Mid(Rec3, 1, TANlen) = TANxml Then Rcl3 = 0
                            If RclMax < Rcl2 Then RclMax = Rcl2
                            If RclMax < Rcl3 Then RclMax = Rcl3
                            If Lines = True Then
                                Cdata(3) = Rec3
                                Cdata(4) = RecL3
                                Exit Do
                            Else

                                ' The longest candidate number becomes the other party, and on a
                                ' tie Select Case keeps the earlier one. Example: Rcl1 3, Rcl2 0,
                                ' Rcl3 10 gives RclMax 10, which matches only Rcl3, so Rec3 is
                                ' taken.
                                Select Case RclMax
                                    Case Rcl1
                                        Cdata(3) = Rec1

                                        Cdata(4) = RecL1
                                        Exit Do
                                    Case Rcl2

                                        ' When Rec2 equals IndFull, Rec3 is taken instead, even if
                                        ' it is shorter.
                                        If Rec2 = IndFull Then
                                            Cdata(3) = Rec3
                                            Cdata(4) = RecL3
                                            Exit Do
                                        Else

                                            Cdata(3) = Rec2
                                            Cdata(4) = RecL2

                                            If Cdata(1) = "" And Rec1 <> "" Then Cdata(1) = Rec1

                                            Exit Do
                                        End If

                                    Case Rcl3

                                        Cdata(3) = Rec3
                                        Cdata(4) = RecL3
                                        Exit Do

                                    Case Else


                                        If AgentMatched Then Exit Do

                                End Select
                            End If


                        Else
                            ' The skipped row's match is not carried to the next row.
                            AgentMatched = False
                            For i = 1 To 4
                                Cdata(i) = ""
                            Next
                        End If
                    End If
                    ' At most rows 1 to 90 are scanned. Each accepted match leaves through Exit Do
                    ' before this increment, so after the loop r is still the match row, and the
                    ' RSi check below uses that.
                    r += 1
                Loop Until r > 90


                If Lines = True Then
                    ' With Lines set, both the agent number and the other party's number must have
                    ' at least 6 characters, or the ticket counts as having no agent.
                    If Len(Cdata(1)) < 6 Or Len(Cdata(3)) < 6 Then AgentMatched = False
                End If

                If AgentMatched Then ' record found
                    If RSi <> "" Then
                        ' When RSi equals neither name, the chosen other party moves into slots 1
                        ' and 2, and the match row's first ep2 number and name fill slots 3 and 4,
                        ' unless slot 3 already holds that number.
                        If Cdata(2) <> RSi And Cdata(4) <> RSi Then
                            If Cdata(3) <> Rdata(r, 3) Then
                                Cdata(1) = Cdata(3)
                                Cdata(2) = Cdata(4)
                                Cdata(3) = Rdata(r, 3)
                                Cdata(4) = Rdata(r, 4)
                            End If
                        End If
                    End If
                    RecordGef = True
                    Agentgef = True
                    ' The fixed fields come from row MatchRow, the row where the match was taken.
                    Cdata(0) = Rdata(MatchRow, 0)
                    Cdata(5) = Rdata(MatchRow, 5)
                    Cdata(6) = Rdata(MatchRow, 6)
                    Cdata(7) = Rdata(MatchRow, 7)
                    Cdata(8) = Rdata(MatchRow, 8)


                    ' The "*" and "#" characters are removed from both numbers only after all
                    ' comparisons above are done.
                    Cdata(1) = Replace(Cdata(1), "*", "")
                    Cdata(1) = Replace(Cdata(1), "#", "")
                    Cdata(3) = Replace(Cdata(3), "*", "")
                    Cdata(3) = Replace(Cdata(3), "#", "")


                    Try
                        ' End time is start plus call seconds plus 5, as minutes after midnight.
                        ' 14:59:30 with 40 seconds gives 15:00:15, which is 900. A call ending
                        ' past midnight wraps to small values. If the time or duration can't be
                        ' parsed, slot 9 stays empty.
                        Dim callStart As Date = CDate(Cdata(8))
                        Dim callEnd As Date = callStart.AddSeconds(CDbl(Rdata(MatchRow, 13)) + 5)
                        Dim daMin As Integer = Val(callEnd.Hour) * 60 + Val(callEnd.Minute)
                        Cdata(9) = daMin.ToString
                    Catch
                    End Try



                    ' SwapUser is read from index 1 to SwapUnumber. An agent number found there
                    ' forces the direction to "i" after the SwapIO handling.
                    If SwapUnumber > 0 Then
                        For i = 1 To SwapUnumber
                            If Cdata(1) = SwapUser(i) Then
                                Cdata(5) = "i"
                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' RecordGef stays True here, so a caller can tell "records but no agent" apart
                    ' from "no usable record", where both flags are False.
                    RecordGef = True
                    Agentgef = False
                    Meldung("User skipped, not in Agent group", False, False)
                    ' With VerboseLog set, the whole raw ticket is written to the log.
                    If VerboseLog = True Then Meldung("No Agent found in this ticket: " & Mystring, False, False)
                    For i = 0 To 9
                        Cdata(i) = ""
                    Next i
                End If
            Catch ex As Exception
                Meldung("Error " & Err.Number.ToString & " in XML decoding", True, False)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sends one alarm mail built from the current state of the form's status controls and the
    ''' Konfig mail fields. Any failure is only reported through Meldung.
    ''' </summary>
    Private Sub eMailSenden()
        Dim mySender, myUSER As String
        Dim FAIL As String = " "
        Try
            ' The first test replaces the leading blank in FAIL, and the later ones append, so
            ' each red control adds its word in a fixed order.
            If PBXlink.BackColor = Color.Red Then FAIL = "PBXlink "
            If LicStat.BackColor = Color.Red Then FAIL += "License "
            If CDRlamp.BackColor = Color.Red Then FAIL += "Reporting "
            If PCAPlamp.BackColor = Color.Red Then FAIL += "WebDAV "
            If Setuplamp.BackColor = Color.Red Then FAIL += "Setup "
            If SWlamp.BackColor = Color.Red Then FAIL += "Program "
            If Disklamp.BackColor = Color.Red Then FAIL += "Disk "
            If Backuplamp.BackColor = Color.Red Then FAIL += "Backup"
        Catch
        End Try
        Try


            ' Mail is sent only when the account or the user field is filled. The account field is
            ' also the recipient.
            If Konfig.emailAccount.Text <> "" Or Konfig.emailUser.Text <> "" Then
                Dim mail As System.Net.Mail.SmtpClient
                Dim mailMsg As System.Net.Mail.MailMessage

                'send a mail
                myUSER = LTrim(RTrim(Konfig.emailUser.Text))
                ' An empty user field falls back to the account for the login name.
                If myUSER = "" Then myUSER = Konfig.emailAccount.Text

                mySender = LTrim(RTrim(Konfig.emailSMTP.Text))
                ' An empty sender field falls back to a fixed built-in sender address.
                If mySender = "" Then mySender = "recorder@voice-recorder.example"

                ' Only the host is given, so the client's default port applies, and SSL is not
                ' switched on here.
                mail = New System.Net.Mail.SmtpClient(Konfig.emailServer.Text)
                mail.Credentials = New System.Net.NetworkCredential(myUSER, Konfig.emailPassword.Text)
                mailMsg = New System.Net.Mail.MailMessage(mySender, Konfig.emailAccount.Text)

                mailMsg.Subject = "Voice Recorder " & Konfig.Rname.Text & " - ALARM NOTIFICATION"
                mailMsg.Body = "Automatic generated Alarm - Do NOT answer!" & Chr(13) & Chr(10) & "Message: " & RecLastMaster.Text & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Last Error: " & LastError & Chr(13) & Chr(10) & "FAIL: " & FAIL
                ' The Finally frees the message and the client even when Send throws. The
                ' exception then reaches the outer Catch.
                Try
                    mail.Send(mailMsg)
                Finally
                    mailMsg.Dispose()
                    mail.Dispose()
                End Try
            End If
        Catch
            Meldung("Error in sending email. Error: " & Err.Number.ToString, True, False)
        End Try
    End Sub


End Class
