' Saves the configuration form's settings to iRecorder_Setup.xml in the folder held by Form1.Pfad,
' then updates a marker file and calls setup_lesen. setup_speichern first adjusts a few inputs: it
' clears a clashing license master address, adds trailing slashes to two paths and replaces a
' reserved or empty file extension. It then writes one XML element per settings group (General,
' Recorder, Reporting, PBX, one SLAVE per filled row, then MAP). Every attribute value, including
' the ON/OFF checkbox flags, passes through Form1.AESver before it is written. Any exception is
' appended as a warning to an event log instead of being raised to the caller.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.DirectoryServices
Partial Public Class Konfig
    Inherits System.Windows.Forms.Form


    Sub setup_speichern()

        ' This procedure saves in XML File "iRecorder_Setup.XML"
        Dim geschrieben As Integer
        ' Declared outside the Try so the writer stays in scope for the whole With block.
        Dim Xwriter As XmlTextWriter

        Try

            If PBXip.Text = LicMasterPBX.Text Then
                MsgBox("Error in Setup: IP adress of the Lic Master PBX copuld not be the same than the PBX adress. Cleared Master IP", MsgBoxStyle.Information)
                LicMasterPBX.Text = ""
            End If
            ' Form1.UserSchluessel is reset to an empty string on every save, before anything is
            ' written.
            Form1.UserSchluessel = ""
            ' The empty check is needed because for an empty string Len returns 0, and Mid with a
            ' start position of 0 raises an error.
            If RESTCRPath.Text <> "" Then
                If Mid(RESTCRPath.Text, Len(RESTCRPath.Text), 1) <> "/" Then
                    RESTCRPath.Text = RESTCRPath.Text + "/"
                    ' TCRPath gets a slash in the same step, but only when RESTCRPath lacks one;
                    ' TCRPath's own ending is not checked. The changed TCRPath is the value later
                    ' written as the TCRPath attribute.
                    TCRPath.Text = TCRPath.Text + "/"
                End If
            End If
            ' The status text "save setup" is passed to Form1.Meldung before the file is opened.
            Form1.Meldung("save setup", False, False)
            Dim UTF16 As New System.Text.UnicodeEncoding()
            ' XmlTextWriter with a file name creates the file, or truncates an existing one, so
            ' each save replaces the whole setup rather than merging into it. The output is
            ' encoded as UTF-16.
            Xwriter = New XmlTextWriter(Form1.Pfad + "iRecorder_Setup.xml", UTF16)
            With Xwriter
                .Formatting = Formatting.Indented
                .Indentation = 4
                .WriteStartDocument()
                ' All following elements are nested under this single Setup root, in the fixed
                ' order General, Recorder, Reporting, PBX, SLAVE entries, MAP.
                .WriteStartElement("Setup")  ' write root element in XML file


                .WriteStartElement("General")  ' general configuration
                ' Each checkbox is stored as the string "ON" or "OFF" passed through AESver, never
                ' as a boolean. The same pattern repeats for every flag below.
                If InTask.Checked = True Then
                    .WriteAttributeString("InTask", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("InTask", Form1.AESver("OFF"))
                End If
                ' Free-text fields are written exactly as typed, with no validation of ports or
                ' numbers here.
                .WriteAttributeString("PlayerPort", Form1.AESver(PlayerPort.Text))
                .WriteAttributeString("OWNTCP", Form1.AESver(OWNTCP.Text))
                .WriteAttributeString("DecKey", Form1.AESver(DecKey.Text))
                .WriteAttributeString("HTTPSpw", Form1.AESver(HTTPSpw.Text))
                If NoSmallFiles.Checked = True Then
                    .WriteAttributeString("NoSmallFiles", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("NoSmallFiles", Form1.AESver("OFF"))
                End If
                If EnFile.Checked = True Then
                    .WriteAttributeString("EnFile", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("EnFile", Form1.AESver("OFF"))
                End If
                If OwnDir.Checked = True Then
                    .WriteAttributeString("OwnDir", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("OwnDir", Form1.AESver("OFF"))
                End If
                If ConvMono.Checked = True Then
                    .WriteAttributeString("ConvMono", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("ConvMono", Form1.AESver("OFF"))
                End If
                If ConvLeft.Checked = True Then
                    .WriteAttributeString("ConvLeft", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("ConvLeft", Form1.AESver("OFF"))
                End If
                If CTmp3.Checked = True Then
                    .WriteAttributeString("CTmp3", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("CTmp3", Form1.AESver("OFF"))
                End If
                If RBLeft.Checked = True Then
                    .WriteAttributeString("Left", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("Left", Form1.AESver("OFF"))
                End If
                If NoCDR.Checked = True Then
                    .WriteAttributeString("NoCDR", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("NoCDR", Form1.AESver("OFF"))
                End If
                If XMLclearF.Checked = True Then
                    .WriteAttributeString("XMLclearF", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("XMLclearF", Form1.AESver("OFF"))
                End If

                ' The case-insensitive check replaces the extensions xml, wav, mp3, txt and an
                ' empty entry with "xmc". For example, "Mp3" becomes "xmc", while "dat" is kept.
                ' The text box itself is changed, so the user sees the replacement. This has to
                ' run before XMLext is written a few attributes later.
                If UCase(XMLext.Text) = "XML" Or UCase(XMLext.Text) = "WAV" Or UCase(XMLext.Text) = "MP3" Or UCase(XMLext.Text) = "TXT" Or UCase(XMLext.Text) = "" Then XMLext.Text = "xmc"
                If SoftM.Checked = True Then
                    .WriteAttributeString("SoftM", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("SoftM", Form1.AESver("OFF"))
                End If
                If NativePCAP.Checked = True Then
                    .WriteAttributeString("NativePCAP", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("NativePCAP", Form1.AESver("OFF"))
                End If
                If doCPU.Checked = True Then
                    .WriteAttributeString("doCPU", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("doCPU", Form1.AESver("OFF"))
                End If
                ' Aesver and AESver are the same method, because Visual Basic names are
                ' case-insensitive.
                .WriteAttributeString("XMLext", Form1.Aesver(XMLext.Text))
                If WorkAsHttp.Checked = True Then
                    .WriteAttributeString("WorkAsHttp", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("WorkAsHttp", Form1.AESver("OFF"))
                End If
                If WorkAsConverter.Checked = True Then
                    .WriteAttributeString("WorkAsConverter", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("WorkAsConverter", Form1.AESver("OFF"))
                End If
                .WriteAttributeString("IndTrunk", Form1.Aesver(IndTrunk.Text))
                .WriteAttributeString("XMLind", Form1.Aesver(XMLind.Text))
                .WriteEndElement()

                ' The Recorder element groups storage paths, credentials, timers and the TCR, CDR
                ' and AppLink-style connection settings.
                .WriteStartElement("Recorder")
                .WriteAttributeString("Rname", Form1.Aesver(Rname.Text))
                ' The attribute name deLp holds the text of the PlayerPW box, so a reader of the
                ' file must look for deLp, not PlayerPW.
                .WriteAttributeString("deLp", Form1.Aesver(PlayerPW.Text))
                .WriteAttributeString("NWdisk", Form1.AESver(NWDisk.Text))
                .WriteAttributeString("CFPath", Form1.AESver(CFpath.Text))
                .WriteAttributeString("IPAddr", Form1.AESver(IPAddr.Text))
                .WriteAttributeString("OldCycle", Form1.AESver(OldCycle.Text))
                If SwapMD.Checked = True Then
                    .WriteAttributeString("SwapMD", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("SwapMD", Form1.Aesver("OFF"))
                End If
                If StbyPCAP.Checked = True Then
                    .WriteAttributeString("StbyPCAP", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("StbyPCAP", Form1.AESver("OFF"))
                End If
                If NoSynch.Checked = True Then
                    .WriteAttributeString("NoSynch", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("NoSynch", Form1.AESver("OFF"))
                End If
                If DelFileNT.Checked = True Then
                    .WriteAttributeString("DelFileNT", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("DelFileNT", Form1.AESver("OFF"))
                End If
                .WriteAttributeString("CFuser", Form1.AESver(CFuser.Text))
                .WriteAttributeString("CFpass", Form1.AESver(CFpass.Text))
                .WriteAttributeString("CDRStorepath", Form1.Aesver(CDRStorepath.Text))
                .WriteAttributeString("REStorepath", Form1.Aesver(REStorePath.Text))
                .WriteAttributeString("KeepAlive", Form1.AESver(KeepAlive.Text))
                If HTTPS.Checked = True Then
                    .WriteAttributeString("HTTPS", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("HTTPS", Form1.Aesver("OFF"))
                End If
                If UseStoredLic.Checked = True Then
                    .WriteAttributeString("UseStoredLic", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("UseStoredLic", Form1.AESver("OFF"))
                End If
                If TCRec.Checked = True Then
                    .WriteAttributeString("TCRec", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("TCRec", Form1.AESver("OFF"))
                End If
                If Mark_Records.Checked = True Then
                    .WriteAttributeString("Mark_Records", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("Mark_Records", Form1.AESver("OFF"))
                End If
                If Delete_Records.Checked = True Then
                    .WriteAttributeString("Delete_Records", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("Delete_Records", Form1.AESver("OFF"))
                End If
                ' This TCRPath value already includes any slash added at the start of the method.
                .WriteAttributeString("TCRPath", Form1.AESver(TCRPath.Text))
                .WriteAttributeString("TCRTimeOut", Form1.AESver(TCRTimeOut.Text))
                .WriteAttributeString("XMLNumber", Form1.AESver(XMLNumber.Text))
                .WriteAttributeString("StorePath", Form1.AESver(Storepath.Text))
                If RNDon.Checked = True Then
                    .WriteAttributeString("RNDon", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("RNDon", Form1.AESver("OFF"))
                End If
                .WriteAttributeString("RDNsys", Form1.AESver(RDNsys.Text))
                .WriteAttributeString("RDNagn", Form1.AESver(RDNagn.Text))
                If Syslog.Checked = True Then
                    .WriteAttributeString("Syslog", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("Syslog", Form1.AESver("OFF"))
                End If
                If KeepPCAP.Checked = True Then
                    .WriteAttributeString("KeepPCAP", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("KeepPCAP", Form1.AESver("OFF"))
                End If
                .WriteAttributeString("AutoClear", Form1.AESver(AutoClear.Text))
                .WriteAttributeString("AgentGRP", Form1.AESver(AgentGRP.Text))
                .WriteAttributeString("AppPort", Form1.AESver(AppPort.Text))
                .WriteAttributeString("AppIPadr", Form1.AESver(AppIPadr.Text))
                .WriteAttributeString("AppLstring", Form1.AESver(AppLstring.Text))
                If AppRadioTCP.Checked = True Then
                    .WriteAttributeString("AppRadioTCP", Form1.AESver("ON"))
                Else
                    .WriteAttributeString("AppRadioTCP", Form1.AESver("OFF"))
                End If

                .WriteEndElement()

                ' The Reporting element holds the reporting server, the standby swap options and
                ' the e-mail account settings.
                .WriteStartElement("Reporting")
                .WriteAttributeString("RepIPadr", Form1.AESver(RepIPadr.Text))
                .WriteAttributeString("StbyRep", Form1.Aesver(StbyRep.Text))
                If StbySwap.Checked = True Then
                    ' The attribute is spelled StbySWAP here, unlike the control name StbySwap.
                    ' XML attribute names are case-sensitive, so the exact spelling matters to
                    ' whatever reads the file.
                    .WriteAttributeString("StbySWAP", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("StbySWAP", Form1.Aesver("OFF"))
                End If
                If Check2nd.Checked = True Then
                    .WriteAttributeString("Check2nd", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("Check2nd", Form1.Aesver("OFF"))
                End If
                .WriteAttributeString("RepUser", Form1.Aesver(RepUser.Text))
                .WriteAttributeString("RepPW", Form1.Aesver(RepPW.Text))
                .WriteAttributeString("RepPath", Form1.Aesver(RepPath.Text))
                .WriteAttributeString("SwapUser", Form1.Aesver(SwapUser.Text))
                If RepHttps.Checked = True Then
                    ' The attribute is written as REPHTTPS in upper case, while the control is
                    ' named RepHttps.
                    .WriteAttributeString("REPHTTPS", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("REPHTTPS", Form1.Aesver("OFF"))
                End If
                If SwapIO.Checked = True Then
                    .WriteAttributeString("SwapIO", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("SwapIO", Form1.Aesver("OFF"))
                End If
                If AlarmNoCDR.Checked = True Then
                    .WriteAttributeString("AlarmNoCDR", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("AlarmNoCDR", Form1.Aesver("OFF"))
                End If
                .WriteAttributeString("TrunkAccess", Form1.Aesver(TrunkAccess.Text))

                .WriteAttributeString("emailAccount", Form1.Aesver(emailAccount.Text))
                .WriteAttributeString("emailServer", Form1.Aesver(emailServer.Text))
                .WriteAttributeString("emailPassword", Form1.Aesver(emailPassword.Text))
                .WriteAttributeString("emailUser", Form1.Aesver(emailUser.Text))
                .WriteAttributeString("emailSMTP", Form1.Aesver(emailSMTP.Text))

                .WriteEndElement()

                ' *********************************************************************************************

                .WriteStartElement("PBX") 'write PBX parameter
                ' PBXip is written as typed. The check at the top of the method only cleared
                ' LicMasterPBX, and left this value unchanged.
                .WriteAttributeString("PBXip", Form1.Aesver(PBXip.Text))
                .WriteAttributeString("StbyPBX", Form1.Aesver(StbyPBX.Text))
                .WriteAttributeString("PBXuser", Form1.Aesver(PBXuser.Text))
                .WriteAttributeString("PBXpassw", Form1.Aesver(PBXpassw.Text))

                .WriteAttributeString("PBXsoap", Form1.Aesver(PBXsoap.Text))

                ' Only the written value has leading and trailing spaces removed; the LicMasterPBX
                ' text box keeps whatever spacing was typed.
                .WriteAttributeString("LicMasterPBX", Form1.Aesver(LTrim(RTrim(LicMasterPBX.Text))))
                .WriteAttributeString("LicMasterUser", Form1.Aesver(LicMasterUser.Text))
                .WriteAttributeString("LicMasterPW", Form1.Aesver(LicMasterPW.Text))
                .WriteAttributeString("TANtext", Form1.Aesver(TANtext.Text))
                If Me.PBXhttps.Checked = True Then
                    .WriteAttributeString("PBXhttps", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("PBXhttps", Form1.Aesver("OFF"))
                End If
                .WriteEndElement()


                ' The loop runs from 1 to Items.Count and indexes with geschrieben - 1, so an
                ' empty list writes no SLAVE elements. Rows whose column 1 (the slave IP) is empty
                ' are skipped.
                For geschrieben = 1 To SlaveView.Items.Count
                    If SlaveView.Items(geschrieben - 1).SubItems(1).Text <> "" Then
                        .WriteStartElement("SLAVE") 'write next Slave parameter
                        ' SlaveNr is the row's position, not a running count of written rows. If
                        ' rows 1 and 3 have an IP and row 2 does not, the file gets SlaveNr 1 and
                        ' 3 with a gap.
                        .WriteAttributeString("SlaveNr", Form1.Aesver(geschrieben.ToString))
                        .WriteAttributeString("Sname", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(0).Text))
                        .WriteAttributeString("Sipadd", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(1).Text))
                        .WriteAttributeString("Suser", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(2).Text))
                        ' The slave password comes from the Tag of sub-item 3, not from its
                        ' displayed Text. Whoever fills SlaveView must therefore keep the real
                        ' value in that Tag.
                        .WriteAttributeString("SPW", Form1.Aesver(CStr(SlaveView.Items(geschrieben - 1).SubItems(3).Tag)))
                        .WriteAttributeString("SPath", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(4).Text))
                        ' Column 5 is written as its displayed text, not converted to ON/OFF like
                        ' the checkbox flags elsewhere.
                        .WriteAttributeString("Shttps", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(5).Text))
                        .WriteAttributeString("Sinterval", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(6).Text))
                        .WriteAttributeString("Sfrom", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(7).Text))
                        .WriteAttributeString("Sto", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(8).Text))
                        ' Columns 9 and 10 (Last and Error) are saved too, so the status shown in
                        ' the list is kept across saves.
                        .WriteAttributeString("Last", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(9).Text))
                        .WriteAttributeString("Error", Form1.Aesver(SlaveView.Items(geschrieben - 1).SubItems(10).Text))
                        .WriteEndElement()
                    End If
                Next

                ' **********************************************************************************************
                .WriteStartElement("MAP")
                ' The MAP element stores the network drive settings: the auto flag, the drive
                ' list, the credentials and the path.
                If NWDauto.Checked = True Then
                    .WriteAttributeString("NWDauto", Form1.Aesver("ON"))
                Else
                    .WriteAttributeString("NWDauto", Form1.Aesver("OFF"))
                End If
                .WriteAttributeString("NWDrives", Form1.Aesver(NWDrives.Text))
                .WriteAttributeString("NWDuser", Form1.Aesver(NWDuser.Text))
                .WriteAttributeString("NWDpass", Form1.Aesver(NWDpass.Text))
                .WriteAttributeString("NWDpath", Form1.Aesver(NWDpath.Text))
                .WriteEndElement()


                '................ End XML Document ...................


                .Close()

            End With


            ' WriteplayerPW is called only after the XML writer has been closed. If an earlier
            ' step throws, it is skipped, as are the marker file and setup_lesen.
            WriteplayerPW() ' put Login data for Player to setup

            ' LocalPath.txt in the application folder acts as a marker for OwnDir: appending an
            ' empty line creates the file if it is missing, and unchecking OwnDir deletes it.
            If OwnDir.Checked = True Then
                ' File number 99 is opened and closed right away, so it is free again for the
                ' event-log write in the Catch.
                FileOpen(99, Application.StartupPath & "\LocalPath.txt", OpenMode.Append, OpenAccess.ReadWrite, OpenShare.Default)
                PrintLine(99, "")
                FileClose(99)
            Else
                ' The existence check avoids an exception from DeleteFile when the marker is
                ' already absent.
                If My.Computer.FileSystem.FileExists(Application.StartupPath & "\LocalPath.txt") Then
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\LocalPath.txt") ' delete IP setup (prevent writeprotext)
                End If
            End If

            ' setup_lesen runs last, after the XML file and the marker file are both in their
            ' final state.
            setup_lesen()

        Catch ex As Exception
            ' In a Visual Basic Catch, the Err object is filled from the caught exception, so a
            ' failure anywhere in the Try is logged with its error number.
            If Err.Number <> 0 Then
                ' The log path is relative, so it resolves against the current working directory,
                ' unlike LocalPath.txt, which is tied to Application.StartupPath.
                FileOpen(99, "iRecorder_Event_Log.txt", OpenMode.Append, OpenAccess.ReadWrite, OpenShare.Default)
                ' Only the timestamp and error number are logged; the exception message is not
                ' written.
                PrintLine(99, Now & " Warning:" & Str(Err.Number) & " <error in Saving Setup")
                FileClose(99)
            End If
        End Try

    End Sub

End Class
