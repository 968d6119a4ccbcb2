Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Encrypts one file in place under its own name. The raw bytes become text, AESver turns that
    ''' text into the stored string, and the result goes to a temporary file. The original is then
    ''' deleted and the temporary file is renamed to take its place. Each step logs and exits on
    ''' failure, so the files left on disk depend on which step failed.
    ''' </summary>
    Private Sub AudioVerschl(ByVal MyClearFile As String, ByVal Myextension As String)
        Try
            Dim ClearF As String = MyClearFile
            Dim myBool As Boolean = False
            Dim oldContents() As Byte
            Try
                ' The extension is appended without a separator, so the caller passes it with
                ' whatever dot it needs.
                oldContents = My.Computer.FileSystem.ReadAllBytes(MyClearFile & Myextension)
            Catch ex As Exception 'encoding Error
                Meldung("Error " & Err.Number.ToString & " in encoding ReadAllBytes routine, file: " & MyClearFile & Myextension, True, True)
                Exit Sub
            End Try

            Dim ClearText As String
            Try
                ' Code page 1252 turns each byte into exactly one character, so the text that
                ' AESver gets has one character per input byte.
                ClearText = System.Text.Encoding.GetEncoding(1252).GetString(oldContents)
            Catch ex As Exception 'encoding Error
                Meldung("Error " & Err.Number.ToString & " in encoding GetString routine", True, True)
                Exit Sub
            End Try

            Dim Verstr As String
            Try
                Verstr = AESver(ClearText)
            Catch ex As Exception 'Encryption Error
                Meldung("Error " & Err.Number.ToString & " in encoding AESver routine, SearchString length: " & Len(ClearText).ToString, True, True)
                Exit Sub
            End Try

            Try
                ' The encrypted text goes to a side file built from the name plus "x." and the
                ' extension. WriteAllText with append False overwrites any earlier side file of
                ' that name.
                My.Computer.FileSystem.WriteAllText(MyClearFile & "x." & Myextension, Verstr, False)
            Catch ex As Exception 'encoding Error
                Meldung("Error " & Err.Number.ToString & " in encoding WriteAllText routine, MyclearFile: " & MyClearFile & "x." & Myextension & " Verstr: " & Verstr, True, True)
                Exit Sub
            End Try

            Try
                ' The original is deleted only after the side file is written. If this delete
                ' fails, both files remain. If the rename below fails, only the side file with
                ' encrypted content remains.
                My.Computer.FileSystem.DeleteFile(MyClearFile & Myextension)
            Catch ex As Exception 'encoding Error
                Meldung("Error " & Err.Number.ToString & " in encoding Deletefile routine, MyclearFile: " & MyClearFile & Myextension, True, True)
                Exit Sub
            End Try

            Dim slashPos As Integer
            Try
                ' Keeps only the text after the last backslash. For example, "C:\rec\call1"
                ' becomes "rec\call1" and then "call1". Mid with 500 caps each remainder at 500
                ' characters.
                Do
                    slashPos = InStr(ClearF, "\")
                    If slashPos = 0 Then
                        myBool = True
                    Else
                        ClearF = Mid(ClearF, slashPos + 1, 500)
                    End If
                Loop While myBool = False
            Catch ex As Exception 'encoding Error
                Meldung("Error " & Err.Number.ToString & " in encoding Justfile,NName: " & ClearF & " nibcnt: " & slashPos.ToString & " nnok: " & myBool.ToString, True, True)
                Exit Sub
            End Try

            Try
                ' RenameFile takes a bare new name without a directory, which is why the path was
                ' stripped above. The file stays in its folder.
                My.Computer.FileSystem.RenameFile(MyClearFile & "x." & Myextension, ClearF & Myextension)
            Catch ex As Exception 'encoding Error
                Meldung("Error " & Err.Number.ToString & " in encoding Rename routine, MyclearFile: " & MyClearFile & "x." & Myextension & " Newfile: " & ClearF & Myextension, True, True)
                Exit Sub
            End Try
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in encoding routine, file: " & MyClearFile & Myextension, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copies a file into the configured store path and overwrites any existing copy. A failure is
    ''' logged and shown on the backup lamp and in the status text.
    ''' </summary>
    Public Sub DoBackup(ByVal fName As String, ByVal dest As String)
        Try
            ' The target is plain string concatenation, so either the store path ends with a
            ' separator or dest begins with one.
            My.Computer.FileSystem.CopyFile(fName, Konfig.CDRStorepath.Text & dest, True)
        Catch ex As Exception
            Meldung("Backup of file " & fName & " failed!", True, False)
            Backuplamp.BackColor = Color.Red
            RecLastMaster.Text = "Backup of file " & fName & " failed!"
        End Try


    End Sub

    Private Sub CLRview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CLRview.Click
        ' Clearing the view must never raise, so any error is ignored.
        On Error Resume Next
        MainLog.Items.Clear()
    End Sub

    Private Sub ErrorButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorButton.Click
        ErrorLog.Items.Clear()
        ' Clearing the error list also releases the always-on-top state.
        Me.TopMost = False
    End Sub

    ''' <summary>
    ''' Brings a minimized or hidden window back to normal size and shows it.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.WindowState = FormWindowState.Normal
        Me.Show()
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        On Error Resume Next
        Dim Msgtext As String
        Dim Result As MsgBoxResult
        ' Builds the info box from the Version and Build values and the assembly product version.
        ' The result of the box is not used.
        Msgtext = "PCAP Voice Recorder" & vbNewLine & "(c) pelvovo AG Exampletown Germany " & vbNewLine
        Msgtext = Msgtext & "Version " & Version & vbNewLine & "Build " & Build & vbNewLine
        Msgtext = Msgtext & "Assemblies " & Application.ProductVersion.ToString
        Result = MsgBox(Msgtext, MsgBoxStyle.OkOnly, "Info - pelvovo VoiceRecorder")
    End Sub

    ''' <summary>
    ''' Scrambles the start of a file in place. Applying it twice restores the original, because the
    ''' XOR with &amp;HF and the pair swap each undo themselves and do not affect each other. It
    ''' returns True on success and False after logging an error.
    ''' </summary>
    Function CodDec(ByVal FileName As String)
        Dim strmF As FileStream = Nothing, strmF2 As FileStream = Nothing
        Try
            strmF = New FileStream(FileName, FileMode.Open)
            Dim binR As BinaryReader = New BinaryReader(strmF)
            Dim j As Integer
            Dim Cnt As Integer
            ' At most 32000 bytes are touched. For a file of 32000 bytes or fewer, Cnt is the
            ' length minus 1, so the last byte stays unchanged. An empty file gives Cnt -1, and
            ' every loop is skipped.
            If strmF.Length > 32000 Then
                Cnt = 32000
            Else
                Cnt = strmF.Length - 1
            End If
            ' Slot 0 is never used; the data lives in slots 1 to Cnt.
            Dim fileBytes(Cnt) As Byte
            For j = 1 To Cnt
                ' Example: the bytes 41 and 42 (hex) become 4E and 4D here, and after the swap
                ' below they are stored as 4D 4E.
                fileBytes(j) = binR.ReadByte Xor &HF
            Next
            ' Swaps neighbouring pairs (1,2), (3,4) and so on. When Cnt is odd, the last byte
            ' keeps its position.
            For j = 1 To Cnt - 1 Step 2
                Dim xb As Byte = fileBytes(j)
                fileBytes(j) = fileBytes(j + 1)
                fileBytes(j + 1) = xb
            Next
            binR.Close()
            strmF.Close()

            ' FileMode.Open does not truncate the file, so only the first Cnt bytes are
            ' overwritten and the rest of the file stays as it was.
            strmF2 = New FileStream(FileName, FileMode.Open)
            Dim binW As BinaryWriter = New BinaryWriter(strmF2)
            For j = 1 To Cnt
                binW.Write(fileBytes(j))
            Next
            binW.Close()
            strmF2.Close()
            Return True
        Catch ex As Exception
            If strmF IsNot Nothing Then strmF.Close()
            If strmF2 IsNot Nothing Then strmF2.Close()
            Meldung("Error" & Err.Number.ToString & " in coding/decoding file " & FileName, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first drive letter from D: to Z: that is not in use, or an empty string when
    ''' every one is taken.
    ''' </summary>
    Function NextAvailDrive() As String
        On Error Resume Next
        Dim neu As Integer
        ' GetLogicalDrives gives entries such as "C:\". Joining them lets one Contains test check
        ' a letter followed by a colon.
        Dim tx As String = (Join(System.IO.Directory.GetLogicalDrives, ""))
        Dim nex As String = ""
        ' Character codes 68 to 90 are the letters D to Z, so A, B and C are never offered.
        For neu = 68 To 90
            If Not tx.Contains(Chr(neu) & ":") Then
                nex = Chr(neu) & ":"
                Exit For
            End If
        Next
        Return nex
    End Function

    ''' <summary>
    ''' Shows the last 31 lines of the error log file, oldest first, using a ring buffer of slots 0
    ''' to 30.
    ''' </summary>
    Private Sub Last20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Last20.Click
        On Error Resume Next
        Dim ldata(30) As String
        Dim nfull As Boolean = False
        If Not My.Computer.FileSystem.FileExists(Pfad & "iREC_Error_Log.txt") Then
            ErrorLog.Items.Add("Error log file empty (not found)")
            Exit Sub
        End If
        Dim eonr As Integer
        Dim i As Integer
        Dim j As Integer
        ' File number 2 is closed first in case an earlier run left it open; with On Error Resume
        ' Next, closing an unopened file does no harm.
        FileClose(2)
        FileOpen(2, Pfad & "iREC_Error_Log.txt", OpenMode.Input)
        While Not EOF(2)
            ' Line k of the file lands in slot (k-1) mod 31. After the loop, eonr points at the
            ' oldest surviving line.
            ldata(eonr) = LineInput(2)
            eonr = eonr + 1
            If eonr > 30 Then
                eonr = 0
            End If
        End While
        FileClose(2)
        ErrorLog.Items.Clear()
        ' An unused slot holds Nothing, which VB compares equal to "", so an empty file reports No
        ' records.
        If ldata(0) = "" Then
            ErrorLog.Items.Add("No records")
            Exit Sub
        End If
        For i = eonr To 30
            If ldata(i) <> "" Then
                ErrorLog.Items.Add(ldata(i))
            End If
        Next
        For j = 0 To eonr - 1
            If ldata(j) <> "" Then
                ErrorLog.Items.Add(ldata(j))
            End If
        Next
    End Sub

    Private Sub MinButt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinButt.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Queries the reporting server for a ticket, or sends an update when ConfID contains "path=".
    ''' The active server is used when it answers a ping, otherwise the standby. The response of a
    ''' query goes to XMLDecoder. RepRekur is True while this runs and is reset on every way out.
    ''' </summary>
    Sub ReportingT(ConfID As String)
        Try
            RepRekur = True
            Dim RQtext, Rhostname, pathURL As String
            Dim myDigestFix, myDigestFix2, myDigestFix3 As DigestAuthFixer
            Dim isUpdate As Boolean = False
            Dim nextT As Double
            If InStr(ConfID, "path=") = 0 Then 'not reporting file - asking reporting
                If VerboseLog Then
                    Meldung("Ask Reporting for ticket: " & ConfID, False, False)
                Else
                    Meldung("Ask Reporting", False, False)
                End If
            Else 'reporting file name
                If VerboseLog Then
                    Meldung("Update Reporting ticket " & ConfID, False, False)
                Else
                    Meldung("Update Reporting", False, False)
                End If
                isUpdate = True
            End If
            ' Each ping waits up to 2000 ms. The standby is tried only when its address is set.
            If My.Computer.Network.Ping(PureIP(Konfig.RepIPadr.Text), 2000) Then 'active reporting reachable
                RepStbActive = False
            Else
                If Not Konfig.StbyRep.Text = "" AndAlso My.Computer.Network.Ping(PureIP(Konfig.StbyRep.Text), 2000) Then
                    RepStbActive = True
                Else
                    RepStbActive = False
                    ' The failure is logged and shown only on the change from OK, so repeated
                    ' outages do not flood the log.
                    If ReportingOK = True Then
                        Meldung("Error " & Err.Number.ToString & " - link to Reporting fails", True, False)
                        ReportingOK = False
                        SysStatus.Text = "Reporting Link failure"
                        CDRlamp.BackColor = Color.Red
                        RecLastMaster.Text = "Error " & Err.Number.ToString & " - link to Reporting fails"
                    End If
                    RepRekur = False
                    ' Pumps messages until the elapsed time exceeds 5 seconds plus ExtraDelay.
                    ' Timer counts seconds since midnight, so a negative difference means midnight
                    ' passed, and the loop ends early.
                    nextT = DateAndTime.Timer
                    Do
                        System.Windows.Forms.Application.DoEvents()
                        If Val(DateAndTime.Timer) - Val(nextT) < 0 Then Exit Do
                    Loop Until (Val(DateAndTime.Timer) - ExtraDelay - Val(nextT)) > 5 'Wait 6 sec
                    ' After the wait, only the active server is retried. If it still does not
                    ' answer, the call ends without a request.
                    If My.Computer.Network.Ping(PureIP(Konfig.RepIPadr.Text), 2000) Then
                    Else
                        Exit Sub
                    End If
                End If
            End If
            ReportingOK = True
            ' This wait runs before every request that gets this far, whichever server was
            ' reachable.
            nextT = DateAndTime.Timer
            Do
                System.Windows.Forms.Application.DoEvents()
                If Val(DateAndTime.Timer) - Val(nextT) < 0 Then Exit Do
            Loop Until (Val(DateAndTime.Timer) - ExtraDelay - Val(nextT)) > 5 'Wait 6 sec
            Rhostname = Konfig.RepIPadr.Text
            LedStbREP.BackColor = Color.Gray
            LedActREP.BackColor = Color.GreenYellow
            ' The https scheme for myRoot needs both the checkbox and a non-empty active address.
            myRoot = "http://"
            If Not Konfig.RepIPadr.Text = "" Then
                If Konfig.RepHttps.Checked = True Then
                    myRoot = "https://"
                End If
            End If
            If RepStbActive = True Then
                Rhostname = Konfig.StbyRep.Text
                LedStbREP.BackColor = Color.GreenYellow
                LedActREP.BackColor = Color.Gray
            End If
            myRoot = myRoot & Rhostname
            If Konfig.RepHttps.Checked = True Then
                pathURL = "https://"
            Else
                pathURL = "http://"
            End If
            ' pathURL follows the checkbox alone and appends the configured path to the chosen
            ' host.
            pathURL = pathURL & Rhostname & Konfig.RepPath.Text
            RQtext = Konfig.RepPath.Text & "?remote=1&confid=" & ConfID
            myDigestFix = New DigestAuthFixer(pathURL, REPuser, REPpass)
            Dim mystr As String = Nothing
            If REPpass = "" Or REPpass = Nothing Then
                Meldung("Error - Reporting link without password", True, False)
            End If
            mystr = myDigestFix.GrabResponse(RQtext, myRoot, False, True, REPuser, REPpass, False, "")
            If Not isUpdate Then
                myDBGstring = mystr
                ' The raw response is kept in myCTstring only when both it and ConfID are longer
                ' than 10 characters; otherwise myCTstring is cleared.
                If Len(mystr) > 10 And Len(ConfID) > 10 Then
                    myCTstring = mystr
                Else
                    myCTstring = ""
                End If
                XMLDecoder(mystr)
                ' When no record is flagged and RepDcheck is set, the same query is repeated once
                ' on the other server, and its response replaces the first one.
                If RecordGef = False And RepDcheck = True Then
                    myRoot = "http://"
                    If Not Konfig.RepIPadr.Text = "" Then
                        If Konfig.RepHttps.Checked = True Then
                            myRoot = "https://"
                        End If
                    End If
                    If RepStbActive = True Then
                        Meldung("No record on standby reporting found - try on active reporting", False, False)
                        Rhostname = Konfig.RepIPadr.Text
                        myRoot = myRoot & Rhostname
                    Else
                        Meldung("No record on active reporting found - try on Standby reporting", False, False)
                        Rhostname = Konfig.StbyRep.Text
                        myRoot = myRoot & Rhostname
                    End If
                    If Konfig.RepHttps.Checked = True Then
                        pathURL = "https://"
                    Else
                        pathURL = "http://"
                    End If
                    pathURL = pathURL & Rhostname & Konfig.RepPath.Text
                    RQtext = Konfig.RepPath.Text & "?remote=1&confid=" & ConfID
                    myDigestFix2 = New DigestAuthFixer(pathURL, REPuser, REPpass)
                    If REPpass = "" Or REPpass = Nothing Then
                        Meldung("Password Error in looking alternative reporting", True, False)
                    End If
                    mystr = myDigestFix2.GrabResponse(RQtext, myRoot, False, True, REPuser, REPpass, False, "")
                    myDBGstring = mystr
                    If Len(mystr) > 10 And Len(ConfID) > 10 Then
                        myCTstring = mystr
                    Else
                        myCTstring = ""
                    End If
                    XMLDecoder(mystr)
                    If RecordGef = False Then
                        Meldung("No record found on Standby reporting", False, False)
                    End If
                End If
            Else
                ' For an update that went to the active server, the same request is also sent to a
                ' configured standby, so both servers get it. Errors here are only logged.
                If Not Konfig.StbyRep.Text = "" Then
                    If RepStbActive = False Then
                        Try
                            myRoot = "http://"
                            If Konfig.RepHttps.Checked = True Then
                                myRoot = "https://"
                            End If
                            myRoot = myRoot & Konfig.StbyRep.Text
                            If Konfig.RepHttps.Checked = True Then
                                pathURL = "https://"
                            Else
                                pathURL = "http://"
                            End If
                            pathURL = pathURL & Konfig.StbyRep.Text & Konfig.RepPath.Text
                            myDigestFix3 = New DigestAuthFixer(pathURL, REPuser, REPpass)
                            mystr = Nothing
                            If REPpass = "" Or REPpass = Nothing Then
                                Meldung("Error - Reporting link without password", True, False)
                            End If
                            ' The standby's answer is not evaluated.
                            mystr = myDigestFix3.GrabResponse(RQtext, myRoot, False, True, REPuser, REPpass, False, "")
                        Catch ex As Exception
                            Meldung("Error " & Err.Number.ToString & " - in update standby Reporting", True, False)
                        End Try
                    End If
                End If
            End If
            RepRekur = False
        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " - link to Reporting fails", True, False)
            ReportingOK = False
            SysStatus.Text = "Reporting Link failure"
            CDRlamp.BackColor = Color.Red
            RecLastMaster.Text = "Error " & Err.Number.ToString & " - link to Reporting fails"
            ' On any error, the failure is marked. RepStbActive is set to True only when a standby
            ' address is configured; if it was True, it is set to False.
            If RepStbActive = False Then
                If Not Konfig.StbyRep.Text = "" Then
                    RepStbActive = True
                End If
            Else
                RepStbActive = False
            End If
            RepRekur = False
        End Try
    End Sub

End Class
