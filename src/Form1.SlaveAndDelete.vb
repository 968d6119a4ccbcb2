' Fetches the capture-file list from one configured slave over HTTP or HTTPS with digest
' authentication, deletes capture files on that server or on local disk, and checks whether the
' user marked the current record as not to be saved. SlaveSave loads one SlaveView row into the
' connection fields and buffer boxes and fills ListView1 through WebStrgDecode. It then walks the
' rows with the shared ListVpointer, setting PCAPfiles and MyConfStr before calling OldSave for
' flagged rows. DateiLoeschen reads the same ListVpointer, PCAPfiles(0), UserBuffer and
' PasswBuffer, so it must run while they still describe the current row. DoNotSave consults the
' TCF table that httpTCDateiLesen reads.
Imports System.IO
Imports System.Security.Cryptography


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' SlaveZeile is a zero-based row index into Konfig.SlaveView. The columns used are 0 for the
    ''' name in the error message, 1 for the host, 2 for the user, the Tag of 3 for the password, 4
    ''' for the base path and 5 for the TLS switch.
    ''' </summary>
    Public Sub SlaveSave(ByVal SlaveZeile As Integer)
        Try
            ' Only the exact text "ON" selects https; any other text, including empty, gives http.
            If Konfig.SlaveView.Items.Item(SlaveZeile).SubItems(5).Text = "ON" Then
                PathBuffer.Text = ("https://" + Konfig.SlaveView.Items.Item(SlaveZeile).SubItems(1).Text)
            Else
                PathBuffer.Text = ("http://" + Konfig.SlaveView.Items.Item(SlaveZeile).SubItems(1).Text)
            End If

            SetupCFpath = PathBuffer.Text
            UserBuffer.Text = Konfig.SlaveView.Items.Item(SlaveZeile).SubItems(2).Text
            SetupCFuser = UserBuffer.Text
            PasswBuffer.Text = CStr(Konfig.SlaveView.Items.Item(SlaveZeile).SubItems.Item(3).Tag)
            SetupCFpass = PasswBuffer.Text
            BaseBuffer.Text = Konfig.SlaveView.Items.Item(SlaveZeile).SubItems(4).Text
            SetupBasePath = BaseBuffer.Text
            ' The connection data goes into both the buffer boxes and the SetupCF fields, because
            ' DateiLoeschen later reads user and password back from UserBuffer and PasswBuffer.
            Dim ThisWebAuth = New DigestAuthFixer(SetupCFpath, SetupCFuser, SetupCFpass)
            Dim httpResult = String.Empty
            ' The third argument False separates this request from the delete requests in
            ' DateiLoeschen, and the returned text is what WebStrgDecode turns into rows.
            httpResult = ThisWebAuth.GrabResponse(SetupBasePath, SetupCFpath, False, False, SetupCFuser, SetupCFpass, False, "")
            ' The list is cleared even when the response is empty, so an empty response leaves no
            ' rows and the loop does nothing.
            ListView1.Items.Clear()
            If (Len(httpResult) > 0) Then
                Call WebStrgDecode(httpResult, SetupBasePath, SetupCFpath + SetupBasePath)
            End If


            ' ListVpointer is a class field, not a local, so DateiLoeschen can tell which row is
            ' current; it counts from 1, hence the -1 on every index.
            For ListVpointer = 1 To ListView1.Items.Count
                If Not ListView1.Items(ListVpointer - 1).SubItems.Item(0).Text = "" Then
                    Call ListRotate()
                    PCAPfiles(0) = ListView1.Items(ListVpointer - 1).SubItems.Item(0).Text
                    PCAPfiles(1) = ListView1.Items(ListVpointer - 1).SubItems.Item(1).Text


                    ' MyConfStr is the file name up to the first ".pcap", e.g. "run7.pcap" gives
                    ' "run7". If a name lacks ".pcap", InStr returns 0, Mid gets length -1 and
                    ' raises, and the Catch ends the loop for all remaining rows.
                    MyConfStr = Mid(PCAPfiles(0), 1, InStr(PCAPfiles(0), ".pcap") - 1)

                    ' Column 6 acts as a save flag: Val yields 0 for empty or non-numeric text and
                    ' any non-zero number counts as True. Column 3 is then passed to OldSave.
                    If Val(ListView1.Items(ListVpointer - 1).SubItems.Item(6).Text) Then
                        Call OldSave(ListView1.Items.Item(ListVpointer - 1).SubItems.Item(3).Text)
                    End If
                End If

            Next

        Catch ex As Exception
            Meldung("Error in loading Filelist " & Err.Number & " for slave " & Konfig.SlaveView.Items.Item(SlaveZeile).SubItems(0).Text, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' apath is the folder or URL holding PCAPfiles(0) and must end so that appending the file name
    ''' gives the full name. For HTTP it is split into cfhost and cfispath.
    ''' </summary>
    Public Sub DateiLoeschen(apath As String)
        Dim cfhost As String = ""
        Dim cfispath As String = ""
        Dim slashpos As Integer
        Dim hostslash As Integer
        Dim fname As String
        Try
            slashpos = InStr(apath, "/webdav")
            If slashpos = 0 Then
                slashpos = InStr(apath, "://")
                If slashpos > 0 Then
                    cfhost = Mid(apath, slashpos + 3, 200)
                    hostslash = InStr(cfhost, "/")
                    ' With no slash after the host, cfhost keeps the text after "://" and cfispath
                    ' stays empty; without "://" both stay empty.
                    If hostslash > 0 Then
                        hostslash = hostslash + slashpos + 1
                        cfhost = Mid(apath, 1, hostslash)
                        cfispath = Mid(apath, hostslash + 1, 200)
                    End If
                End If
            Else
                cfispath = Mid(apath, slashpos + 7, 200)
                cfhost = Mid(apath, 1, slashpos + 6)
            End If
        Catch ex As Exception
            Meldung("Error Path decoding " & Err.ToString, True, False)

        End Try
        fname = apath & PCAPfiles(0)

        If VerboseLog Then
            Meldung("Delete file on CF/webdav: " & fname, False, False)
        Else
            Meldung("Delete file on CF/webdav", False, False)
        End If

        ' httpMap chooses between a delete request to the server and a local file delete with
        ' fname.
        If httpMap Then
            Try
                SetupCFuser = UserBuffer.Text
                SetupCFpass = PasswBuffer.Text
                Dim responseData As String
                Dim ziel As String
                If Not IsWebDav Then ziel = cfispath & PCAPfiles(0) Else ziel = PCAPfiles(0)
                Dim ThisWebAuth = New DigestAuthFixer(cfhost, SetupCFuser, SetupCFpass)
                responseData = String.Empty
                ' Passing True as the third argument is what separates this request from the
                ' listing request in SlaveSave; the target is cfispath plus the file name on
                ' cfhost.
                responseData = ThisWebAuth.GrabResponse(cfispath & PCAPfiles(0), cfhost, True, False, SetupCFuser, SetupCFpass, False, "")

            Catch ex As Exception
                Meldung("Error in delete File on CF " & Err.Number, True, False)

            End Try

            Try
                ' The current row is marked only if ListVpointer still points at an existing row.
                ' Marking empties columns 0 and 4, sets column 1 to "DEL" and the save flag to
                ' "0", and lowers FileDetect by one in four digits, e.g. "0012" to "0011".
                If ListVpointer <= ListView1.Items.Count Then
                    Dim p As Integer
                    For p = 1 To ListView1.Items.Count
                        If p = ListVpointer Then
                            ListView1.Items(ListVpointer - 1).SubItems.Item(4).Text = ""
                            ListView1.Items(ListVpointer - 1).SubItems.Item(1).Text = "DEL"
                            ListView1.Items(ListVpointer - 1).SubItems.Item(6).Text = "0"
                            ListView1.Items(ListVpointer - 1).SubItems.Item(0).Text = ""
                            If Val(FileDetect.Text) > 0 Then FileDetect.Text = (Val(FileDetect.Text) - 1).ToString("0000")

                        ElseIf Not PCAPfiles(0) = "" And Not ListView1.Items.Item(p - 1).SubItems.Item(4).Text = "" Then
                            ' In any other row, a non-empty column 4 that occurs inside
                            ' PCAPfiles(0) marks a companion file. That file is deleted on the
                            ' server too and marked the same way.
                            If InStr(PCAPfiles(0), ListView1.Items.Item(p - 1).SubItems.Item(4).Text) Then

                                If VerboseLog Then
                                    Meldung("Delete 2nd file: " & cfhost & cfispath & ListView1.Items.Item(p - 1).SubItems.Item(0).Text, False, False)
                                Else
                                    Meldung("Delete 2nd file", False, False)
                                End If

                                Dim responseData As String
                                Dim ThisWebAuth = New DigestAuthFixer(cfhost, SetupCFuser, SetupCFpass)
                                responseData = String.Empty
                                responseData = ThisWebAuth.GrabResponse(cfispath & ListView1.Items.Item(p - 1).SubItems.Item(0).Text, cfhost, True, False, SetupCFuser, SetupCFpass, False, "")
                                ListView1.Items.Item(p - 1).SubItems.Item(4).Text = ""
                                ListView1.Items.Item(p - 1).SubItems.Item(1).Text = "DEL"
                                ListView1.Items.Item(p - 1).SubItems.Item(6).Text = "0"
                                ListView1.Items(p - 1).SubItems.Item(0).Text = ""
                                If Val(FileDetect.Text) > 0 Then FileDetect.Text = (Val(FileDetect.Text) - 1).ToString("0000")

                            End If
                        End If
                    Next
                End If
                ' When TCRec is set, a second pass repeats the companion check for rows other than
                ' the current one but leaves FileDetect alone. Rows cleared in the first pass now
                ' have an empty column 4 and are skipped.
                If TCRec Then
                    Dim p As Integer
                    For p = 1 To ListView1.Items.Count
                        If p <> ListVpointer Then
                            If Not PCAPfiles(0) = "" And Not ListView1.Items.Item(p - 1).SubItems.Item(4).Text = "" Then
                                If InStr(PCAPfiles(0), ListView1.Items.Item(p - 1).SubItems.Item(4).Text) Then

                                    Meldung("Delet 2nd TCR file", False, False)

                                    Dim responseData As String
                                    Dim ThisWebAuth = New DigestAuthFixer(cfhost, SetupCFuser, SetupCFpass)
                                    responseData = String.Empty
                                    responseData = ThisWebAuth.GrabResponse(cfispath & ListView1.Items.Item(p - 1).SubItems.Item(0).Text, cfhost, True, False, SetupCFuser, SetupCFpass, False, "")
                                    ListView1.Items.Item(p - 1).SubItems.Item(4).Text = ""
                                    ListView1.Items.Item(p - 1).SubItems.Item(1).Text = "DEL"
                                    ListView1.Items.Item(p - 1).SubItems.Item(6).Text = "0"
                                    ListView1.Items(p - 1).SubItems.Item(0).Text = ""
                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception

                Me.Meldung("Error in double file check " & Err.Number.ToString, True, False)

            End Try
        Else


            Try
                ' Failure here is logged with the second Meldung argument False, unlike the other
                ' error messages in this method.
                My.Computer.FileSystem.DeleteFile(fname)
            Catch ex As Exception
                Me.Meldung("Not possible delete file " & fname & " on CF/webdav, error: " & Err.Number.ToString, False, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' No return type is declared, so the result is an Object holding True or False. True means TCF
    ''' lists the record under Cdata(1) or Cdata(3) with a column 2 value not below Cdata(9). That
    ''' entry is then cleared, so each mark is used only once.
    ''' </summary>
    Public Function DoNotSave()
        Dim tcz As Integer
        Try
            Call httpTCDateiLesen()
            ' TCF(0, 0) holds the entry count and entries start at index 1; the loop returns at
            ' the first match.
            For tcz = 1 To TCF(0, 0)
                If Not TCF(tcz, 0) = "" AndAlso (TCF(tcz, 0) = Cdata(1) Or TCF(tcz, 0) = Cdata(3)) Then
                    ' Both sides go through Val, so they compare as numbers: Cdata(9) "5" against
                    ' "7" matches, and non-numeric text counts as 0.
                    If Val(Cdata(9)) <= Val(TCF(tcz, 2)) Then
                        Meldung("User Mark Record to delete found TCF0 " & TCF(tcz, 0) & " = " & Cdata(1) & " or = " & Cdata(3), False, False)
                        TCF(tcz, 0) = ""
                        TCF(tcz, 1) = ""
                        TCF(tcz, 2) = ""
                        Return True
                    End If
                End If
            Next
            Return False
        Catch ex As Exception
            ' Any exception, including one from httpTCDateiLesen, is logged and treated as no
            ' mark, so the record is saved.
            Me.Meldung("Error in checking donot save record: " & Err.Number.ToString, False, False)
            Return False
        End Try

    End Function
End Class
