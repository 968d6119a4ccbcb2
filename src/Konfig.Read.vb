' Loads the saved settings from iRecorder_Setup.xml into the Konfig form's controls and copies
' many of them into shared fields and status colours on Form1. setup_lesen streams the file with
' an XmlTextReader and branches first on each element name (General, Recorder, Reporting, PBX,
' SLAVE, MAP) and then on each attribute name. Every value it uses passes through Form1.AESent
' before it is stored. Each SLAVE element adds one row to SlaveView and one name to
' Form1.SlaveCombo, while the other sections overwrite single controls, so a repeated element
' keeps its last value. Once the whole file is read, derived settings on Form1 are computed from
' the filled controls, so those steps have to stay after the read loop.
Partial Public Class Konfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing: its results are the control values on this form and
    ''' the Form1 fields it sets. An exception anywhere in the body is caught at the end, including
    ''' a missing or malformed file. It is then reported through Form1.Meldung and followed by
    ''' RestartMode. Only attributes present in the file are assigned, so an attribute absent from
    ''' the file leaves its control as it was before the call.
    ''' </summary>
    Public Sub setup_lesen()
        Dim strHttps As String
        Dim objXMLDocument As System.Xml.XmlReader
        Dim objListItem As ListViewItem
        Dim myString() As String
        Dim readIndex As Integer
        Dim UserArray() As String
        Dim writeIndex As Integer
        Dim i As Integer
        Dim UserList As String

        Try
            ' Slaveladen runs before the file is read. The SLAVE rows further down are appended to
            ' SlaveView, and this method never clears that list itself.
            Slaveladen()

            ' The combo is emptied so that calling the method again does not list each slave name
            ' twice. The key is blanked so that a failed read leaves it empty, because it is only
            ' filled again from DecKey near the end of the Try block.
            Form1.SlaveCombo.Items.Clear()
            Form1.UserSchluessel = ""

            ' With a Pfad of "C:\rec\", for example, the message reads "reading setup file in
            ' C:\rec\iRecorder_Setup.xml".
            Form1.Meldung("reading setup file in " & Form1.Pfad & "iRecorder_Setup.xml", True, False)

            ' The file name is appended directly to Form1.Pfad, so Pfad must already end with a
            ' path separator. A missing file makes the first Read throw, and the error goes to the
            ' Catch block.
            objXMLDocument = New System.Xml.XmlTextReader(Form1.Pfad & "iRecorder_Setup.xml")

            With objXMLDocument
                ' A single forward pass over the document. Text, whitespace, comments and end tags
                ' are skipped, and only start elements are handled, each according to its name.
                Do While objXMLDocument.Read()
                    ' Attributes belong to element nodes, so only these are inspected. An element
                    ' whose name matches no case below is ignored, along with all of its
                    ' attributes.
                    If objXMLDocument.NodeType = Xml.XmlNodeType.Element Then
                        Select Case objXMLDocument.Name
                            ' The General element holds flags for the recorder's mode of work.
                            ' Several of them also set Form1 fields or LED colours straight away.
                            Case "General"
                                ' MoveToNextAttribute walks through the element's attributes in
                                ' file order, and the reader stays on the last one. That does not
                                ' disturb the outer Read loop, which moves on from there to the
                                ' next node.
                                If objXMLDocument.AttributeCount > 0 Then
                                    Do While objXMLDocument.MoveToNextAttribute()
                                        Select Case objXMLDocument.Name
                                            Case "InTask"
                                                ' An attribute value counts as on only when the text
                                                ' returned by AESent is exactly "ON". Any other
                                                ' text, including "on" or an empty string, clears
                                                ' the box.
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    InTask.Checked = True
                                                Else
                                                    InTask.Checked = False
                                                End If
                                            Case "PlayerPort"
                                                PlayerPort.Text = Form1.AESent(objXMLDocument.Value)
                                                ' Val reads the leading digits and returns 0 for
                                                ' text that is not a number. For example, "8080"
                                                ' gives 8080 and "abc" gives 0.
                                                Form1.IPport = Val(PlayerPort.Text)
                                                Form1.Meldung("Setup reading: Player port: " & PlayerPort.Text, True, False)
                                            Case "OWNTCP"
                                                OWNTCP.Text = Form1.AESent(objXMLDocument.Value)
                                                Form1.Meldung("Setup reading: own adress: " & OWNTCP.Text, True, False)
                                            Case "DecKey"
                                                DecKey.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "HTTPSpw"
                                                HTTPSpw.Text = Form1.AESent(objXMLDocument.Value)
                                                ' The password is kept both in the text box and in
                                                ' Form1.httplpw, so other code can read it without
                                                ' going through this form.
                                                Form1.httplpw = HTTPSpw.Text
                                            Case "NoSmallFiles"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    NoSmallFiles.Checked = True
                                                Else
                                                    NoSmallFiles.Checked = False
                                                End If
                                            Case "EnFile"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    EnFile.Checked = True
                                                Else
                                                    EnFile.Checked = False
                                                End If
                                            Case "OwnDir"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    OwnDir.Checked = True
                                                Else
                                                    OwnDir.Checked = False
                                                End If
                                            Case "ConvMono"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    ConvMono.Checked = True
                                                Else
                                                    ConvMono.Checked = False
                                                End If
                                            Case "ConvLeft"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    ConvLeft.Checked = True
                                                Else
                                                    ConvLeft.Checked = False
                                                End If
                                            Case "CTmp3"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    CTmp3.Checked = True
                                                Else
                                                    CTmp3.Checked = False
                                                End If
                                            ' A radio pair rather than one checkbox: "ON" selects
                                            ' RBLeft and any other value selects RBRight, so one
                                            ' of them is always checked after this attribute is
                                            ' read.
                                            Case "Left"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    RBLeft.Checked = True
                                                Else
                                                    RBRight.Checked = True
                                                End If
                                            Case "NoCDR"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    NoCDR.Checked = True
                                                Else
                                                    NoCDR.Checked = False
                                                End If
                                            Case "XMLclearF"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    ' This flag also drives Form1.CTrecording, which
                                                    ' keeps that field matching the checkbox.
                                                    XMLclearF.Checked = True
                                                    Form1.CTrecording = True
                                                Else
                                                    XMLclearF.Checked = False
                                                    Form1.CTrecording = False
                                                End If
                                            Case "XMLext"
                                                XMLext.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "SoftM"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    SoftM.Checked = True
                                                    Form1.migration = True
                                                Else
                                                    SoftM.Checked = False
                                                    Form1.migration = False
                                                End If
                                            Case "NativePCAP"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    NativePCAP.Checked = True
                                                    ' The Form1.NoP2W indicator shows the state in
                                                    ' colour: GreenYellow when NativePCAP is on and Gray
                                                    ' when it is off.
                                                    Form1.NativePCAP = True
                                                    Form1.NoP2W.BackColor = Color.GreenYellow
                                                Else
                                                    NativePCAP.Checked = False
                                                    Form1.NativePCAP = False
                                                    Form1.NoP2W.BackColor = Color.Gray
                                                End If
                                            Case "WorkAsHttp"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    WorkAsHttp.Checked = True
                                                    ' Form1.Fileserv is read again after the loop. When
                                                    ' it is True, the recording-mode block leaves TCRec
                                                    ' and the RECSTD/RECTCR colours unchanged, so this
                                                    ' attribute must be read before that block runs.
                                                    Form1.Fileserv = True
                                                Else
                                                    WorkAsHttp.Checked = False
                                                    Form1.Fileserv = False
                                                End If
                                            Case "WorkAsConverter"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    WorkAsConverter.Checked = True
                                                    Form1.FileConvert = True
                                                Else
                                                    WorkAsConverter.Checked = False
                                                    Form1.FileConvert = False
                                                End If
                                            Case "doCPU"
                                                'not used
                                            Case "IndTrunk"
                                                ' Combined with XMLind after the loop to build
                                                ' Form1.IndFull.
                                                IndTrunk.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "XMLind"
                                                XMLind.Text = Form1.AESent(objXMLDocument.Value)
                                        End Select
                                    Loop
                                End If

                            ' The Recorder element holds storage paths, credentials, timeouts,
                            ' recording options and the settings for the application link.
                            Case "Recorder"
                                If objXMLDocument.AttributeCount > 0 Then
                                    Do While objXMLDocument.MoveToNextAttribute()
                                        Select Case objXMLDocument.Name
                                            Case "Rname"
                                                Rname.Text = Form1.AESent(objXMLDocument.Value)
                                                Form1.Meldung("Setup reading: Recorder name: " & Rname.Text, True, False)

                                            Case "deLp"
                                                PlayerPW.Text = Form1.AESent(objXMLDocument.Value)

                                            Case "NWdisk"
                                                NWDisk.Text = Form1.AESent(objXMLDocument.Value)
                                                ' The comparison is case-sensitive. "Auto" checks
                                                ' AutoDetect, while "auto" or "AUTO" clear it.
                                                If NWDisk.Text = "Auto" Then
                                                    AutoDetect.Checked = True
                                                Else
                                                    AutoDetect.Checked = False
                                                End If
                                            Case "CFPath"
                                                CFpath.Text = Form1.AESent(objXMLDocument.Value)

                                            Case "IPAddr"
                                                IPAddr.Text = Form1.AESent(objXMLDocument.Value)

                                            Case "SwapMD"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    SwapMD.Checked = True
                                                    ' The checkbox and Form1.SwapDDMM are set together,
                                                    ' so the two always match after loading.
                                                    Form1.SwapDDMM = True
                                                Else
                                                    SwapMD.Checked = False
                                                    Form1.SwapDDMM = False
                                                End If

                                            Case "StbyPCAP"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    StbyPCAP.Checked = True
                                                Else
                                                    StbyPCAP.Checked = False
                                                End If
                                            Case "NoSynch"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    NoSynch.Checked = True
                                                Else
                                                    NoSynch.Checked = False
                                                End If
                                            Case "CFuser"
                                                CFuser.Text = Form1.AESent(objXMLDocument.Value)

                                            Case "CFpass"
                                                CFpass.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "CDRStorepath"
                                                CDRStorepath.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "REStorepath"
                                                REStorePath.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "KeepAlive"
                                                KeepAlive.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "HTTPS"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    HTTPS.Checked = True
                                                Else
                                                    HTTPS.Checked = False
                                                End If
                                            Case "UseStoredLic"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    UseStoredLic.Checked = True
                                                Else
                                                    UseStoredLic.Checked = False
                                                End If
                                            Case "TCRec"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    TCRec.Checked = True
                                                Else
                                                    TCRec.Checked = False
                                                End If
                                            Case "Mark_Records"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    Mark_Records.Checked = True
                                                Else
                                                    Mark_Records.Checked = False
                                                End If
                                            Case "Delete_Records"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    Delete_Records.Checked = True
                                                Else
                                                    Delete_Records.Checked = False
                                                End If
                                            Case "StorePath"
                                                Storepath.Text = Form1.AESent(objXMLDocument.Value)

                                            Case "Syslog"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    Syslog.Checked = True
                                                Else
                                                    Syslog.Checked = False
                                                End If
                                            Case "KeepPCAP"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    KeepPCAP.Checked = True
                                                Else
                                                    KeepPCAP.Checked = False
                                                End If
                                            Case "AutoClear"
                                                AutoClear.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "TCRPath"
                                                TCRPath.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "TCRTimeOut"
                                                TCRTimeOut.Text = Form1.AESent(objXMLDocument.Value)
                                                ' A timeout that is not a number becomes 0 in
                                                ' Form1.TCRto, because Val returns 0 for it. The
                                                ' text box still shows the raw text.
                                                Form1.TCRto = Val(TCRTimeOut.Text)
                                            Case "XMLNumber"
                                                XMLNumber.Text = Form1.AESent(objXMLDocument.Value)
                                                ' Form1.XMLNumber receives the text as it is, with
                                                ' no conversion to a number.
                                                Form1.XMLNumber = XMLNumber.Text

                                            Case "RNDon"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    RNDon.Checked = True
                                                Else
                                                    RNDon.Checked = False
                                                End If
                                            Case "RDNsys"
                                                RDNsys.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "RDNagn"
                                                RDNagn.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "AgentGRP"
                                                AgentGRP.Text = Form1.AESent(objXMLDocument.Value)
                                                ' The group name is stored as it is, but the Lines
                                                ' flag ignores case. For example, "lines" or "Lines"
                                                ' set Form1.Lines to True, and "Sales" sets it to
                                                ' False.
                                                Form1.MeineGruppe = AgentGRP.Text
                                                If UCase(AgentGRP.Text) = "LINES" Then
                                                    Form1.Lines = True
                                                Else
                                                    Form1.Lines = False
                                                End If
                                            Case "AppPort"
                                                AppPort.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "AppIPadr"
                                                AppIPadr.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "AppLstring"
                                                AppLstring.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "OldCycle"
                                                OldCycle.Text = Form1.AESent(objXMLDocument.Value)
                                                ' The cycle is clamped to at least 1. "0", "-3" or
                                                ' "abc" all end up as "1", and "5" stays "5".
                                                If Val(OldCycle.Text) < 1 Then OldCycle.Text = "1"
                                            Case "AppRadioTCP"
                                                ' Another radio pair. "ON" selects the TCP link and
                                                ' anything else selects the string option. After the
                                                ' loop, AppEnabled can only become True when the TCP
                                                ' option is selected.
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    AppRadioTCP.Checked = True
                                                Else
                                                    AppRadioString.Checked = True
                                                End If
                                            Case "DelFileNT"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    DelFileNT.Checked = True
                                                Else
                                                    DelFileNT.Checked = False
                                                End If
                                        End Select
                                    Loop
                                End If

                            ' The Reporting element holds the report server address and
                            ' credentials, swap and alarm options, mail account fields and the
                            ' user list for SwapUser.
                            Case "Reporting"
                                If objXMLDocument.AttributeCount > 0 Then
                                    Do While objXMLDocument.MoveToNextAttribute()
                                        Select Case objXMLDocument.Name
                                            Case "RepIPadr"
                                                RepIPadr.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "StbyRep"
                                                StbyRep.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "StbySWAP"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    StbySWAP.Checked = True
                                                Else
                                                    StbySWAP.Checked = False
                                                End If
                                            Case "Check2nd"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    Check2nd.Checked = True
                                                Else
                                                    Check2nd.Checked = False
                                                End If
                                            Case "RepUser"
                                                RepUser.Text = Form1.AESent(objXMLDocument.Value)
                                                ' The user name and password are copied to
                                                ' Form1.REPuser and Form1.REPpass as soon as they
                                                ' are read.
                                                Form1.REPuser = RepUser.Text
                                            Case "RepPW"
                                                RepPW.Text = Form1.AESent(objXMLDocument.Value)
                                                Form1.REPpass = RepPW.Text
                                            Case "RepPath"
                                                RepPath.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "REPHTTPS"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    RepHttps.Checked = True
                                                Else
                                                    RepHttps.Checked = False
                                                End If
                                            Case "SwapIO"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    SwapIO.Checked = True
                                                    Form1.SwapIO = True
                                                Else
                                                    SwapIO.Checked = False
                                                    Form1.SwapIO = False
                                                End If
                                            Case "AlarmNoCDR"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    AlarmNoCDR.Checked = True
                                                Else
                                                    AlarmNoCDR.Checked = False
                                                End If
                                            Case "TrunkAccess"
                                                ' After the loop, this text becomes Form1.Amt, and
                                                ' its length becomes Form1.AmLen.
                                                TrunkAccess.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "emailAccount"
                                                emailAccount.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "emailServer"
                                                emailServer.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "emailPassword"
                                                emailPassword.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "emailUser"
                                                emailUser.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "emailSMTP"
                                                emailSMTP.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "SwapUser"
                                                ' A comma-separated list that is parsed into
                                                ' Form1.SwapUser after the loop.
                                                SwapUser.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "XMLcrypt"
                                                'not used
                                        End Select
                                    Loop
                                End If
                            ' The PBX element holds the exchange's connection settings and the
                            ' licence master data. They only fill controls here, except for
                            ' TANtext, which feeds Form1.TANxml after the loop.
                            Case "PBX"
                                If objXMLDocument.AttributeCount > 0 Then
                                    Do While objXMLDocument.MoveToNextAttribute()
                                        Select Case objXMLDocument.Name
                                            Case "PBXip"
                                                PBXip.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "StbyPBX"
                                                StbyPBX.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "PBXuser"
                                                PBXuser.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "PBXpassw"
                                                PBXpassw.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "LicMasterPBX"
                                                LicMasterPBX.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "LicMasterUser"
                                                LicMasterUser.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "LicMasterPW"
                                                LicMasterPW.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "PBXsoap"
                                                PBXsoap.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "TANtext"
                                                TANtext.Text = Form1.AESent(objXMLDocument.Value)
                                            Case "PBXhttps"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    PBXhttps.Checked = True
                                                Else
                                                    PBXhttps.Checked = False
                                                End If
                                        End Select
                                    Loop
                                End If
                            ' Each SLAVE element describes one slave and becomes one row in
                            ' SlaveView.
                            Case "SLAVE"
                                ' ReDim gives a fresh 12-slot array for each slave (indices 0 to
                                ' 11), so no value carries over from the previous slave's row. A
                                ' slot whose attribute is absent stays Nothing.
                                ReDim myString(11)
                                If objXMLDocument.AttributeCount > 0 Then

                                    Do While objXMLDocument.MoveToNextAttribute()
                                        Select Case objXMLDocument.Name
                                            ' The slave number is read past and not stored.
                                            Case "SlaveNr"
                                            Case "Sname"
                                                myString(0) = Form1.AESent(objXMLDocument.Value)
                                            Case "Sipadd"
                                                myString(1) = Form1.AESent(objXMLDocument.Value)
                                            Case "Suser"
                                                myString(2) = Form1.AESent(objXMLDocument.Value)
                                            Case "SPW"
                                                ' The real password goes into the SPW text box. Its
                                                ' column in the row shows only "****", and the real
                                                ' value is attached to that cell's Tag further down.
                                                SPW.Text = Form1.AESent(objXMLDocument.Value)
                                                myString(3) = "****"
                                            Case "SPath"
                                                myString(4) = Form1.AESent(objXMLDocument.Value)
                                            Case "Shttps"
                                                myString(5) = Form1.AESent(objXMLDocument.Value)
                                            Case "Sinterval"
                                                myString(6) = Form1.AESent(objXMLDocument.Value)
                                            Case "Sfrom"
                                                myString(7) = Form1.AESent(objXMLDocument.Value)
                                            Case "Sto"
                                                myString(8) = Form1.AESent(objXMLDocument.Value)
                                            Case "Last"
                                                myString(9) = Form1.AESent(objXMLDocument.Value)
                                            Case "Error"
                                                myString(10) = Form1.AESent(objXMLDocument.Value)
                                        End Select
                                    Loop

                                    ' Column 11 always starts out empty.
                                    myString(11) = ""
                                    ' The array's order sets the column order. Index 0 is the
                                    ' name, 1 the address, 2 the user, 3 the masked password, and
                                    ' so on up to 10, the error text.
                                    objListItem = New ListViewItem(myString)
                                    SlaveView.Items.Add(objListItem)
                                    ' The newly added row is the last one. Its password cell
                                    ' (SubItems index 3) stores the real password in Tag, so the
                                    ' list can show "****" while code that reads Tag still gets
                                    ' the value.
                                    SlaveView.Items(SlaveView.Items.Count - 1).SubItems(3).Tag = SPW.Text
                                    ' Any slave with at least one attribute turns the slaves lamp
                                    ' GreenYellow and shows the slave combo and the read button. A
                                    ' SLAVE element without attributes adds no row and changes
                                    ' none of these.
                                    Form1.SlavesLamp.BackColor = Color.GreenYellow
                                    Form1.SlaveCombo.Visible = True
                                    Form1.ReadSlave.Visible = True
                                    ' The combo entries come in file order, the same order as the
                                    ' SlaveView rows, so an entry's index in the combo matches the
                                    ' index of its row.
                                    Form1.SlaveCombo.Items.Add(myString(0))
                                End If


                            ' The MAP element holds the network drive settings. These only fill
                            ' controls and set no Form1 fields here.
                            Case "MAP"
                                If objXMLDocument.AttributeCount > 0 Then
                                    Do While objXMLDocument.MoveToNextAttribute()
                                        Select Case objXMLDocument.Name
                                            Case "NWDauto"
                                                If Form1.AESent(objXMLDocument.Value) = "ON" Then
                                                    NWDauto.Checked = True
                                                Else
                                                    NWDauto.Checked = False
                                                End If

                                            Case "NWDrives"
                                                NWDrives.Text = Form1.AESent(objXMLDocument.Value)

                                            Case "NWDuser"
                                                NWDuser.Text = Form1.AESent(objXMLDocument.Value)

                                            Case "NWDpass"
                                                NWDpass.Text = Form1.AESent(objXMLDocument.Value)

                                            Case "NWDpath"
                                                NWDpath.Text = Form1.AESent(objXMLDocument.Value)
                                        End Select
                                    Loop
                                End If
                        End Select
                    End If
                Loop
            End With

            objXMLDocument.Close()
            ' Setting the reader to Nothing after closing it keeps the Catch block from closing it
            ' a second time if a later step throws.
            objXMLDocument = Nothing

            ' An empty or blank indicator is replaced by "--" so that IndFull always has a value
            ' for each part.
            If LTrim(RTrim(XMLind.Text)) = "" Then
                Form1.IndXML = "--"
            Else
                Form1.IndXML = LTrim(RTrim(XMLind.Text))
            End If
            If LTrim(RTrim(IndTrunk.Text)) = "" Then
                Form1.IndFull = "--"
            Else
                Form1.IndFull = LTrim(RTrim(IndTrunk.Text))
            End If

            ' The trunk part comes first and the XML part after it. For example, IndTrunk "T" and
            ' an empty XMLind give "T--", and an empty IndTrunk with XMLind "X" gives "--X".
            Form1.IndFull = Form1.IndFull + Form1.IndXML

            ' Form1.TANxml holds the trimmed TAN text, and Form1.TANlen is set from TANtext.Text.
            Form1.TANxml = LTrim(RTrim(TANtext.Text))
            Form1.TANlen = Len(TANtext.Text)

            'Read multi user list
            UserList = LTrim(RTrim(SwapUser.Text))
            ' The count is reset first. An empty list therefore leaves zero users, and so does an
            ' error inside the parsing Try, since that error is swallowed.
            Form1.SwapUnumber = 0
            ' A blank list jumps past all parsing, so Form1.SwapUser is not touched.
            If UserList = "" Then GoTo skippy
            ' The list is split only when it contains a comma. Otherwise the whole trimmed text is
            ' treated as a single user.
            If InStr(UserList, ",") > 0 Then

                ' The split entries are compacted in place. This is sound because the write index
                ' writeIndex never passes the read index readIndex. Only entries that are exactly empty are
                ' dropped, and the survivors are trimmed afterwards. For example, "anna,,bob,
                ' carl" gives three users: "anna", "bob" and "carl". An entry made only of spaces
                ' is kept and becomes an empty name.
                Try
                    UserArray = Split(UserList, ",")
                    ' The index starts at -1, so it always points at the last kept entry and
                    ' writeIndex + 1 is the number kept. For example, a list of "," splits into
                    ' two empty entries, keeps none, and gives 0 users.
                    writeIndex = -1
                    For readIndex = 0 To UserArray.Length - 1 Step 1
                        If UserArray(readIndex) <> "" Then
                            writeIndex = writeIndex + 1
                            UserArray(writeIndex) = LTrim(RTrim(UserArray(readIndex)))
                        End If
                    Next

                    ' With "anna,bob", writeIndex ends at 1, so two users are counted.
                    Form1.SwapUnumber = writeIndex + 1
                    ' No more than 50 users are copied. With 60 names in the list, for example,
                    ' only the first 50 are stored, and SwapUnumber is 50.
                    If Form1.SwapUnumber > 50 Then Form1.SwapUnumber = 50
                    ' Form1.SwapUser is filled from index 1, so user i is entry i - 1 of the
                    ' compacted array.
                    For i = 1 To Form1.SwapUnumber Step 1
                        Form1.SwapUser(i) = UserArray(i - 1)
                    Next

                Catch ex As Exception

                End Try
            Else
                ' With no comma, the single name sits at index 1, the same slot where the split
                ' path puts its first user.
                Form1.SwapUnumber = 1
                Form1.SwapUser(1) = UserList
            End If
skippy:

            ' Form1.MarkingRecords and Form1.DeleteRecords are set from the checkboxes. An
            ' attribute missing from the file leaves its box as it was, and that state carries
            ' into these fields.
            If Mark_Records.Checked = True Then
                Form1.MarkingRecords = True
            Else
                Form1.MarkingRecords = False
            End If
            If Delete_Records.Checked = True Then
                Form1.DeleteRecords = True
            Else
                Form1.DeleteRecords = False
            End If
            ' The RNDon option takes priority. When it is on, the agent and system values are
            ' taken as numbers, REDRND is lit and both the standard and TCR lamps are greyed.
            If RNDon.Checked = True Then
                Form1.RNDagn = Val(RDNagn.Text)
                Form1.RNDsys = Val(RDNsys.Text)
                Form1.REDRND.BackColor = Color.GreenYellow
                Form1.RECSTD.BackColor = Color.Gray
                Form1.RECTCR.BackColor = Color.Gray
            Else
                ' With the option off, both values are forced to 0 whatever the text boxes hold.
                Form1.RNDagn = 0
                Form1.RNDsys = 0
                Form1.REDRND.BackColor = Color.Gray
                ' When the recorder runs as a file server, TCRec, TCRstring and the RECSTD/RECTCR
                ' colours are left as they were.
                If Form1.Fileserv = False Then
                    ' The mode is recorded as a flag and as a one-letter code: "T" for TCR
                    ' recording, "N" otherwise. The matching lamp is lit and the other is greyed.
                    If TCRec.Checked = True Then
                        Form1.TCRec = True
                        Form1.TCRstring = "T"
                        Form1.RECSTD.BackColor = Color.Gray
                        Form1.RECTCR.BackColor = Color.GreenYellow
                    Else
                        Form1.TCRec = False
                        Form1.TCRstring = "N"
                        Form1.RECSTD.BackColor = Color.GreenYellow
                        Form1.RECTCR.BackColor = Color.Gray
                    End If
                End If
            End If
            ' The XML extension is fixed at "xml" on every load. The XMLext control read earlier
            ' plays no part in this.
            Form1.XMLextension = "xml"
            Form1.AppEnabled = False
            Form1.LedAppLInk.BackColor = Color.Gray
            ' The application link starts disabled and grey. It is only enabled when the TCP
            ' option is selected and both the address and the port are non-empty. The port is not
            ' checked for being numeric here.
            If AppRadioTCP.Checked = True Then
                If AppIPadr.Text <> "" And AppPort.Text <> "" Then
                    Form1.AppEnabled = True
                    Form1.LedAppLInk.BackColor = Color.GreenYellow
                End If
            End If
            Form1.KeepAlive = Val(KeepAlive.Text)
            ' A keep-alive below 4 is raised to 4. An empty or non-numeric value gives 0 from Val
            ' and also ends up as 4, while "10" stays 10.
            If Form1.KeepAlive < 4 Then Form1.KeepAlive = 4
            Form1.Amt = TrunkAccess.Text
            ' AmLen is the character count of the trunk access text. For example, "00" gives 2 and
            ' an empty field gives 0.
            Form1.AmLen = Len(Form1.Amt)

            Form1.StoreRoot = Storepath.Text
            ' readPlayerPW and RepPres are called only after every control has been filled from
            ' the file.
            readPlayerPW()
            RepPres()
            Form1.myRoot = ""
            If RepIPadr.Text <> "" Then
                If RepHttps.Checked Then Form1.myRoot = "https://" Else Form1.myRoot = "http://"
                Form1.myRoot = Form1.myRoot & RepIPadr.Text
            End If
            ' The key is restored from DecKey here, only once the read has succeeded. A failure
            ' earlier leaves the empty value set at the start.
            Form1.UserSchluessel = DecKey.Text
            ' EnLed is GreenYellow when EnFile is checked and Gray otherwise.
            If EnFile.Checked Then
                Form1.EnLed.BackColor = Color.GreenYellow
            Else
                Form1.EnLed.BackColor = Color.Gray
            End If
            Form1.httpMap = True
            Form1.MystorePath = Storepath.Text
            If HTTPS.Checked Then strHttps = "s" Else strHttps = ""
            Form1.NetzwerkPfad = "http" & strHttps & "://" & IPAddr.Text

            ' Forces a trailing slash and writes it back to the control as well. "files" becomes
            ' "files/", "files/" is left as it is, and an empty path becomes "/".
            If Not CFpath.Text.EndsWith("/") Then CFpath.Text = CFpath.Text & "/"
            Form1.myCFpath = CFpath.Text

            ' Any "/" in the address sets IsWebDav. For example, "host/path" sets it and "host"
            ' clears it.
            If InStr(IPAddr.Text, "/") <> 0 Then
                Form1.IsWebDav = True
            Else
                Form1.IsWebDav = False
            End If
            ' The second report check only turns on when it is ticked and a standby report server
            ' is given. A standby value of only spaces counts as not given.
            If Check2nd.Checked = True And LTrim(RTrim(StbyRep.Text)) <> "" Then
                Form1.RepDcheck = True
            Else
                Form1.RepDcheck = False
            End If

        Catch ex As Exception
            ' Failures at any step land here: a missing file, bad XML, or an exception in the
            ' steps after the loop. Form1 fields set before the failure keep their new values.
            Form1.Meldung("Error in rading Setup", False, False)
            ' The reader is still open only if the failure happened before the normal close, which
            ' set it to Nothing.
            If objXMLDocument IsNot Nothing Then objXMLDocument.Close()
            ' RestartMode is called after the failure has been logged and the reader closed.
            RestartMode()
        End Try

    End Sub

End Class
