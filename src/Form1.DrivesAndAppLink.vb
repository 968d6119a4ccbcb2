' Maps a network drive for the store folder and keeps a line-based TCP link to an external
' application server. MapStoreDrive runs the drive checks in order: tryNWAccess first, then
' AddNetworkDrive, which runs the Windows net command, then tryNWAccess again. ApplicationConnect
' opens the socket and sends Rname as the first line. ListenToAppServer passes each received line
' to AddItem on the UI thread, and SendToServer drains queued lines from the SendToAppServer ring.
' On any link error these methods fall back to ReclinkDown, and all of them share the LinkOK flag.
Imports NAudio.Wave   'sp?ter braucht er das wieder
Imports System.Diagnostics

Imports pelvovo.Player

Imports Microsoft.Win32
Imports cyraRio.pelvovo.Player

Imports System.Net.Sockets

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Takes the base parameters and ORs in bit &H200, so the existing class style bits are
            ' kept.
            Dim p As CreateParams = MyBase.CreateParams
            p.ClassStyle = (p.ClassStyle Or &H200)
            Return p
        End Get
    End Property
    Private Shared seq As Integer = 0

    Public Shared Property CurrentCulture As System.Globalization.CultureInfo

    ''' <summary>
    ''' Only drive letters that are not in use get recorded. Letters D to Z that do not appear among
    ''' the logical drives are stored at index letter code minus 68, so D goes to slot 0 and Z to
    ''' slot 22. Used letters leave their slot unchanged.
    ''' </summary>
    Sub GetAvailNWdrives()
        On Error Resume Next
        ' Joining with no separator gives a string such as "C:\D:\", so Contains("E:") can test
        ' each letter.
        Dim d As String = Join(IO.Directory.GetLogicalDrives, "")
        Dim n As String = "" 'hold drive letters
        Dim i As Integer = Asc("D")
        Do 'gather network drives
            If Not (d.Contains(Chr(i) & ":")) Then
                Konfig.MyDrives(i - 68) = (Chr(i) & ":")
            End If
            i += 1
        Loop Until i = (Asc("Z") + 1) 'check
    End Sub
    ''' <summary>
    ''' Returns early when no drive letter is configured or automatic mapping is off. Otherwise it
    ''' maps even when the first access test succeeded, and it only logs the result of the second
    ''' test.
    ''' </summary>
    Public Sub MapStoreDrive()
        Try
            If Konfig.NWDrives.Text = "" Then Exit Sub  'Nothing to do there
            If Konfig.NWDauto.Checked = False Then Exit Sub : 'not allowed for automatic use
            Meldung("Network Drive automatic mapping detected ", True, False)
            If tryNWAccess() = True Then Meldung("Network Drive Access o.k. ", True, False) Else Meldung("Network Drive Access failed, try to Map ", True, False)
            If AddNetworkDrive(Konfig.NWDrives.Text, Konfig.NWDpath.Text, Konfig.NWDuser.Text, Konfig.NWDpass.Text) = False Then
                Meldung("Connect Network Drive Fails! ", True, False)
                Exit Sub
            End If
            Meldung("Mapping o.k. ", True, False)
            If tryNWAccess() = True Then Meldung("Network Drive Access o.k. ", True, False) Else Meldung("Network Drive Access after mapping failed! ", True, False)
            Exit Sub
        Catch ex As Exception
            Meldung("Error in Network Drive routine ", True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the StoreRoot folder exists and a scratch file can be appended to and
    ''' then deleted there. StoreRoot must end with a path separator, because the file name is
    ''' concatenated directly.
    ''' </summary>
    Function tryNWAccess()
        Try

            If System.IO.Directory.Exists(StoreRoot) = False Then
                Return False
            End If
            ' File number 9 is used directly. The Catch returns False, and FileClose is skipped if
            ' the write throws.
            FileOpen(9, StoreRoot & "MapTest.txt", OpenMode.Append, OpenAccess.ReadWrite)
            PrintLine(9, Date.Now)
            FileClose(9)
            My.Computer.FileSystem.DeleteFile(StoreRoot & "MapTest.txt")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True only if net exits within 10 seconds with code 0. Any double quote in the inputs
    ''' is refused because each value is wrapped in quotes. For example, S:, \\srv\share, u and p
    ''' give: use S: "\\srv\share" /user:"u" "p".
    ''' </summary>
    Function AddNetworkDrive(Drive As String, UncPath As String, Optional Username As String = "", Optional Password As String = "") As Boolean
        Dim objProc As New Process
        Try
            If Drive = "" Then Return False
            If InStr(Drive & UncPath & Username & Password, """") > 0 Then Return False
            ' An empty password stays empty, so no "" argument is added at the end.
            If Password <> "" Then Password = """" & Password & """"
            With objProc.StartInfo
                .FileName = "net"
                .Arguments = String.Format("use {0} ""{1}"" /user:""{2}"" {3}", Drive, UncPath, Username, Password)
                .UseShellExecute = False
                .CreateNoWindow = True
            End With

            objProc.Start()
            'we should wait until mapping is done in async way
            'we'll give 10 seconds.
            If objProc.WaitForExit(10000) AndAlso objProc.ExitCode = 0 Then
                Meldung("Mapping o.k. in less than 10 seconds", True, False)

                Konfig.NWDstatus.Text = "Status: Connected!"
            Else
                Meldung("Mapping failed or timed out", True, False)
                Konfig.NWDstatus.Text = "Status: Not connected"
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs "net use /DELETE" and, while it runs, removes the mapping through WScript.Network with
    ''' force and profile update both set to True. It returns True whenever nothing throws, whatever
    ''' the exit code of net.
    ''' </summary>
    Public Function RemoveNetworkDrive(ByVal Drive As String, ByVal nwPath As String)
        Dim objProc As New Process
        Dim objNetwork As Object
        Try
            'disconnect the network drive
            With objProc.StartInfo
                .FileName = "net"
                .Arguments = String.Format("use {0} /DELETE", Drive)
                .UseShellExecute = False
                .CreateNoWindow = True
            End With

            objProc.Start()

            'using "WScript.Network" object, remove the
            'users drive map so it doesn't show in 
            'their explorer session
            objNetwork = CreateObject("WScript.Network")
            objNetwork.RemoveNetworkDrive(Drive, True, True)

            ' Pumps UI messages while waiting, so the form stays responsive until net has exited.
            Do
                'wait for the disconnect to complete
                Application.DoEvents()
            Loop While objProc.HasExited = False

            RemoveNetworkDrive = True
        Catch ex As Exception
            RemoveNetworkDrive = False
        End Try

    End Function

    ''' <summary>
    ''' Asks Scripting.FileSystemObject whether the drive exists. A failure to create the COM object
    ''' also gives False.
    ''' </summary>
    Public Function NetworkDriveOK(ByVal Drive As String)
        Dim objProc As New Process
        Dim objFileSystem As Object
        Try

            objFileSystem = CreateObject("Scripting.FileSystemObject")
            'send back our results
            If objFileSystem.DriveExists(Drive) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Sub callReconnect(ByRef f As Form1)
        Dim myarg As Integer = 1
        reconnect()
    End Sub
    Private Sub AddItem(ByVal s As String)
        Arbeitsbuffer.Items.Add(s)
    End Sub
    Function PureIP(myaddr As String)
        Dim pos As Integer
        Try
            pos = InStr(myaddr, ":")
            If pos = 0 Then Return myaddr
            Return Mid(myaddr, 1, pos - 1)

        Catch ex As Exception
            Meldung("Error in Data Receiving" & Err.ToString, True, False)
            Return myaddr
        End Try
    End Function
    ''' <summary>
    ''' ReadLine blocks until the server sends a line. Invoke runs AddItem on the UI thread, because
    ''' this loop runs off it and Arbeitsbuffer belongs to the form.
    ''' </summary>
    Private Sub ListenToAppServer()
        Do While client.Connected = True   'Verbindung zum Server pr?fen! 
            Try
                Invoke(New DAddItem(AddressOf AddItem), streamr.ReadLine)            ' Die Serverantwort auslesen und an AddItem?bergeben
            Catch er As Exception
                Meldung("No connection to server" & Err.ToString, True, False)
                LinkOK = False
                ReclinkDown()
                Exit Do ' this link is down: LinkCheck connects anew and starts the next reader thread
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Slot 0 holds the index of the last queued entry and slot 1 the index of the last sent one.
    ''' Messages live in slots 2 to 50 and wrap from 50 back to 2. For example, last sent 49 and
    ''' last queued 3 sends slots 50, 2 and 3, then stores "3".
    ''' </summary>
    Public Sub SendToServer()
        Dim d As Integer
        Dim i As Integer
        Try
            d = Val(SendToAppServer(0)) 'serverntry from this thread
            i = Val(SendToAppServer(1)) 'cliententry from this thread
            If i = d Then Exit Sub
            ' Zero means nothing has been sent yet, so sending starts at slot 2.
            If i = 0 Then i = 1
            Do
                i += 1
                If i > 50 Then i = 2
                streamw.WriteLine(SendToAppServer(i))   ' Den Text in den StreamWriter schreiben
            Loop Until i = d
            SendToAppServer(1) = i.ToString
            ' Lines collect in the writer and go out together in this single flush.
            streamw.Flush()                       ' und zum Server senden!
            LedAppLInk.BackColor = Color.GreenYellow
        Catch er As Exception
            Meldung("No connection to external appliction", False, False)
            LinkOK = False
            ReclinkDown()
        End Try
    End Sub
    ''' <summary>
    ''' Marks the link down. Both the reader and the sender call this from their error paths.
    ''' </summary>
    Private Sub ReclinkDown()

        LedAppLInk.BackColor = Color.Red
        LinkOK = False
    End Sub

    ''' <summary>
    ''' Turns a date-and-time string into the first 11 characters followed by hhmm in 24-hour form.
    ''' For example, a 10-character date, a space and "1:05 PM" give hour 13 and minutes 05, so the
    ''' string ends in "1305". It returns an empty string when there is no space or no colon.
    ''' </summary>
    Function FormDate(ByVal dat As String)
        On Error Resume Next
        Dim l As Integer
        Dim hrx As String
        l = Len(dat)
        ' The length in l is taken before trimming and is not read later.
        dat = LTrim(RTrim(dat))
        dat = Replace(dat, "/", ".")
        dat = Replace(dat, "#", "")
        Dim spc As Integer
        Dim hr As String
        Dim hrp As Integer
        Dim min As String

        spc = InStr(dat, " ")  'suche das erste Leerzeichen
        If spc = 0 Then Return ""
        hrx = Mid(dat, spc + 1, 12)
        hrp = InStr(hrx, ":")
        If hrp = 0 Then Return ""
        hr = LTrim(RTrim(Mid(hrx, 1, hrp - 1)))   'die Stunde
        min = LTrim(RTrim(Mid(hrx, hrp + 1, 2)))
        If Len(min) = 1 Then min = "0" & min       ' add a leading 0
        If InStr(hrx, "PM") > 0 Then
            ' The string hour is compared with 12 as a number, so 12 PM stays at 12.
            If hr < 12 Then
                hr = (Val(hr) + 12).ToString("00")
            End If
        End If
        If InStr(hrx, "AM") > 0 And Val(hr) = 12 Then
            hr = "00"
        End If
        If Len(hr) = 1 Then hr = "0" & hr       ' add a leading 0
        ' Assumes the date part is exactly 10 characters plus a space. The AM/PM text and any
        ' seconds are dropped.
        dat = Mid(dat, 1, 11) & hr & min   'Auf hh:mm kuerzen
        Return dat

    End Function
    ''' <summary>
    ''' LinkOK is set to True before connecting, and the error paths reset it to False.
    ''' </summary>
    Private Sub ApplicationConnect()
        LinkOK = True
        Try
            client.Connect(Konfig.AppIPadr.Text, Val(Konfig.AppPort.Text))
            If client.Connected Then
                stream = client.GetStream()
                streamw = New System.IO.StreamWriter(stream)
                streamr = New System.IO.StreamReader(stream)
                Warschonmal = True
                ' The Rname value is always the first line the server receives on a new
                ' connection.
                streamw.WriteLine(Konfig.Rname.Text)  ' Reclinkname senden
                streamw.Flush()
                ' Threadcnt moves forward by one on each successful connect, so each of tx through
                ' tx5 is started at most once here. From the sixth connect on, the Case Else
                ' branch takes the link down and clears RecEneabled.
                Select Case Threadcnt
                    Case 0
                        ' This reads as (ThreadState = Stopped) = False, so Start only runs while
                        ' the state is not Stopped.
                        If tx.ThreadState = Threading.ThreadState.Stopped = False Then
                            tx.Start()
                            Threadcnt = 1
                        End If
                    Case 1
                        If tx2.ThreadState = Threading.ThreadState.Stopped = False Then
                            tx2.Start()
                            Threadcnt += 1
                        End If
                    Case 2
                        If tx3.ThreadState = Threading.ThreadState.Stopped = False Then
                            tx3.Start()
                            Threadcnt += 1
                        End If
                    Case 3
                        If tx4.ThreadState = Threading.ThreadState.Stopped = False Then
                            tx4.Start()
                            Threadcnt += 1
                        End If
                    Case 4
                        If tx5.ThreadState = Threading.ThreadState.Stopped = False Then
                            tx5.Start()
                            Threadcnt += 1
                        End If
                    Case Else
                        ReclinkDown()
                        LinkOK = False
                        RecEneabled = False

                End Select

            Else
                ReclinkDown()
            End If
        Catch ex As Exception
            Meldung("Error connection to Application server" & Err.ToString, True, False)
            PingBoolean = False
            ' Warschonmal is only True after the streams were built. It is cleared here so that a
            ' later failure does not close them again.
            If client.Connected = False AndAlso Warschonmal = True Then
                streamr.Close()
                streamw.Flush()
                streamw.Close()
                stream.Close()
                client.Close()
                Warschonmal = False
            End If
            LinkOK = False
        End Try
    End Sub
End Class
