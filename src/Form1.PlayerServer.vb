Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32.Registry
Imports Microsoft.Win32
Imports System.Object
Imports System.Threading
Imports System.Security.Cryptography
Imports System.IO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub ListenToNewConnection()
        ' An IPport of zero equals Nothing here, so a blank or non-numeric player port (Val gives
        ' 0 in IPadapter) means no listener is started. A blank or "-" MyOwnIP also leaves without
        ' starting one.
        If IPport = Nothing Then Exit Sub
        Try       'parse the ip address
            If Not (MyOwnIP = "" Or MyOwnIP = "-") Then

                Dim ipAddress As IPAddress = IPAddress.Parse(MyOwnIP)
                Meldung("Try to set a new TCP Listener on " + ipAddress.ToString + " : " + IPport.ToString, True, False)
                server = New TcpListener(ipAddress, IPport)            'TCP Listener instance
                Meldung("Try to start the TCP server up", True, False)
                server.Start()                                       'start the server
                Meldung("TCP server started", True, False)
                ' reclin shows the listener state: green once the server is listening, red when
                ' the setup above threw.
                reclin.BackColor = Color.GreenYellow
            Else
                Exit Sub
            End If
        Catch ex As Exception
            If Err.Number <> 0 Then reclin.BackColor = Color.Red
            Meldung("Error in listening to new connection " + Err.Number.ToString, True, False)
            Exit Sub
        End Try

        Try
            Dim lockObj As New Object()
            SyncLock lockObj
                ' Once the listener is up, this loop only ends through an exception, so the sub
                ' blocks its calling thread for as long as the server runs.
                While True                                                   'start a never ending loop



                    Dim client As TcpClient = Nothing
                    Try
                        ' AcceptTcpClient blocks until a player connects. Each player then gets
                        ' its own reader and writer over one shared network stream, kept together
                        ' in a Connection.
                        client = server.AcceptTcpClient                 'if a client has connected create a client object
                        Dim newConnection As New Connection 'create a instance of the connection type, this stores the streams and the client nickname
                        newConnection.stream = client.GetStream
                        newConnection.streamr = New StreamReader(newConnection.stream)    'create a new streamreader
                        newConnection.streamw = New StreamWriter(newConnection.stream)    'create a new streamwriter

                        ' The player's first line must be its nickname. ReadLine blocks here, so
                        ' no other player is accepted until this one has sent a line.
                        newConnection.nick = newConnection.streamr.ReadLine 'get clients nickname
                        PlayerConnections.Add(newConnection)
                        SetItems("ADD" + newConnection.nick)
                        newConnection.StartupTCP = True

                        ' Each player gets a dedicated thread running ListenToConnection, which
                        ' receives this Connection as its argument.
                        Dim clientThread As New Threading.Thread(AddressOf ListenToConnection) 'create a new thread
                        clientThread.Start(newConnection)                          'start the thread

                        ' The current status is broadcast to every player, so the newcomer starts
                        ' with the same recorder state as the others.
                        SendToAllClients(RecorderStatus)               ' Send Recoder Status
                    Catch
                        client.Close()
                    End Try

                End While
            End SyncLock
        Catch ex As Exception
            Meldung("Error in Synclock" + Err.ToString, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one line to every player in PlayerConnections and drops any player whose write fails.
    ''' </summary>
    Private Sub SendToAllClients(s As String)                  'sends a string to all clients
        Try

            ' ToArray iterates over a snapshot, so removing a failed player inside the loop does
            ' not disturb the enumeration.
            For Each conn As Connection In PlayerConnections.ToArray()
                Try
                    ' Locking on the writer keeps two broadcasts from interleaving their text on
                    ' one player's stream.
                    SyncLock conn.streamw
                        conn.streamw.WriteLine(s)

                        conn.streamw.Flush()
                    End SyncLock


                Catch ex As Exception
                    ' Any write error drops the player and disposes its writer. That player's own
                    ' ListenToConnection thread then hits an ObjectDisposedException on its next
                    ' write and ends.
                    PlayerConnections.Remove(conn)
                    conn.streamw.Dispose()
                    ' For error 57, which VB reports for an IOException, the list is rescanned
                    ' until no entry with this player's stream remains. Each match has its streams
                    ' closed and a CLR line sent to the player list.
                    If Err.Number = 57 Then
                        Try
                            Dim index = 1
                            Dim retval As Boolean

                            Do
                                retval = True

                                For index = 1 To PlayerConnections.Count
                                    If PlayerConnections.Item(index - 1).stream Is conn.stream Then
                                        PlayerConnections.RemoveAt(index - 1)
                                        conn.stream.Close()
                                        conn.streamr.Close()
                                        conn.streamw.Close()
                                        SetItems("CLR" + conn.nick)
                                        retval = False
                                        Exit For
                                    End If
                                Next
                            Loop Until (retval = True)
                        Catch ex2 As Exception
                            Meldung("Error in closing Client " + conn.nick, True, False)
                        End Try

                    End If

                End Try
            Next
        Catch ex As Exception
            Meldung("Error Sent to all Clients" + Err.ToString, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the status line that KA requests and broadcasts use. It is "iREC:00", then TCRstring,
    ''' then "A" or "N" from Doblinken, then four counter texts, then "T" when MyprogrB is visible
    ''' or "F" when not. For example, with blinking on and the progress bar shown, the line ends in
    ''' "A" plus the counters plus "T". On any error it returns "".
    ''' </summary>
    Public Function RecorderStatus()
        Dim bli As String
        Try
            If Doblinken Then
                bli = "A"
            Else
                bli = "N"
            End If
            RecorderStatus = "iREC:00" + TCRstring + bli + RecCNT.Text + TotRec.Text + FileDetect.Text + AccCNT.Text
            If MyprogrB.Visible Then
                RecorderStatus += "T"
            Else
                RecorderStatus += "F"
            End If
        Catch ex As Exception
            RecorderStatus = ""
            Meldung("Error in Build RecorderStatus " + Err.Number.ToString, True, False)
        End Try
    End Function

    ''' <summary>
    ''' Throws UnauthorizedAccessException unless p resolves inside the store root, and otherwise
    ''' returns p unchanged rather than the resolved form. An empty store path makes the current
    ''' directory the root, and a relative p also resolves against the current directory.
    ''' </summary>
    Private Function InStore(p As String) As String
        ' The root is made absolute and given a trailing separator, so a root of C:\Store cannot
        ' accept a sibling such as C:\StoreX.
        Dim root As String = Path.GetFullPath(If(String.IsNullOrEmpty(MystorePath), ".", MystorePath))
        If Not root.EndsWith(Path.DirectorySeparatorChar.ToString) Then root += Path.DirectorySeparatorChar
        Dim full As String = Path.GetFullPath(If(String.IsNullOrEmpty(p), ".", p))
        ' The separator added to full lets the root itself pass: "C:\Store" becomes "C:\Store\",
        ' which starts with the root. "C:\Store\2015_03\..\..\x" resolves to "C:\x" and is
        ' refused. The comparison ignores case.
        If Not (full + Path.DirectorySeparatorChar).StartsWith(root, StringComparison.OrdinalIgnoreCase) Then
            Throw New UnauthorizedAccessException(p)
        End If
        Return p
    End Function

    ''' <summary>
    ''' Serves one player until its link breaks. Each request is a line whose characters 8 and 9 are
    ''' the command and whose payload starts at character 10; replies go back on the same writer.
    ''' PWok is local, so each connection must send its own SP.
    ''' </summary>
    Private Sub ListenToConnection(con As Connection)
        Dim PWok As Boolean = False ' set by a correct player password (SP)
        While True

            Try
                ' Before each read, up to 50 queued messages in SendToPL are broadcast and their
                ' slots cleared. This is skipped while Fileserv or FileConvert is set, and it only
                ' runs after this thread's previous request has finished.
                If Fileserv = False And FileConvert = False Then

                    For z = 1 To 50
                        If SendToPL(z) <> "" Then
                            SendToAllClients(SendToPL(z))
                            SendToPL(z) = ""
                        End If
                    Next
                End If
                Dim request As String = con.streamr.ReadLine 'wait for a new message
                If request Is Nothing Then Throw New IOException() ' the player has closed the link: removed below like a broken one

                Dim cmd As String = Mid(request, 8, 2)
                ' With a player password set, the file, note, log and stop commands wait for a correct SP.
                If httplpw <> "" And Not PWok And InStr("de up SD SF SX TN SL TL SI ST TA", cmd) > 0 Then cmd = ""
                Select Case cmd
                    Case "SP"
                        If httplpw = "" Then
                            con.streamw.WriteLine("iREC:SPOK")
                        Else
                            ' Up to 50 payload characters are passed through AESent, and the
                            ' result must equal httplpw exactly. A failed attempt leaves PWok
                            ' unchanged, so the player can try again.
                            If AESent(Mid(request, 10, 50)) <> httplpw Then
                                con.streamw.WriteLine("iREC:SPNOK")
                            Else
                                con.streamw.WriteLine("iREC:SPOK")
                                PWok = True
                            End If
                        End If

                    Case "KA"
                        Dim blink As String
                        If Doblinken Then
                            blink = "A"
                        Else
                            blink = "N"
                        End If
                        con.streamw.WriteLine(RecorderStatus())

                    Case "ER"
                        con.streamw.WriteLine("iREC:01" + RecLastMaster.Text)
                    Case "AR"
                        AlarmReset()
                        ' DoEvents lets the form process pending messages after AlarmReset.
                        Application.DoEvents()

                    Case "de"
                        If Len(MystorePath) > 1 Then
                            ' Creates an empty marker file in the store's DEL folder, named after
                            ' the player's nick, then "&", then the request from character 8
                            ' onward, command letters included. For example, nick P1 and request
                            ' text "de2015_03_x" from position 8 give "DEL\P1&de2015_03_x". This
                            ' is skipped when MystorePath is shorter than two characters.
                            Dim neu As String = InStore(MystorePath + "DEL\" + con.nick + "&" + Mid(request, 8, 99))
                            File.Create(neu).Close()
                        End If
                    Case "up"
                        ' Saves up to 199 characters from position 12 in the first empty slot of
                        ' SynchRec(1..10). When all ten slots are full, the request is dropped
                        ' without notice.
                        For y = 1 To 10
                            If SynchRec(y) = "" Then
                                SynchRec(y) = Mid(request, 12, 199)
                                Exit For
                            End If
                        Next
                    Case "SD" 'Rootdirectory of  RECORD store

                        Try ' Safty net
                            Dim newName As String
                            SetItems("MSG" + con.nick + " -Request File List")
                            ' The first seven payload characters name a month folder under the
                            ' store, for example "2015_03", matching the names SL reports.
                            Dim mystoreadir = New IO.DirectoryInfo(InStore(MystorePath + Mid(request, 10, 7)))
                            Dim a As Integer
                            Dim myfiles() As FileInfo = mystoreadir.GetFiles("??_??_????_*.*")
                            If (myfiles.Count <> 0) Then
                                Try
                                    For a = 0 To myfiles.Count - 1
                                        ' Reorders "dd_mm_yyyy_rest" names to "yyyy_mm_dd_rest".
                                        ' For example, "05_03_2015_x.wav" gives Mid(7,5)="2015_",
                                        ' Mid(4,3)="03_", Mid(1,3)="05_" and Mid(12)="x.wav", so
                                        ' the file becomes "2015_03_05_x.wav". The first failed
                                        ' rename stops the remaining renames.
                                        newName = Mid(myfiles(a).Name, 7, 5) + Mid(myfiles(a).Name, 4, 3) + Mid(myfiles(a).Name, 1, 3) + Mid(myfiles(a).Name, 12, 1000)
                                        My.Computer.FileSystem.RenameFile(MystorePath + Mid(request, 10, 7) + "\" + myfiles(a).Name, newName)
                                    Next
                                Catch ex As Exception
                                    Meldung("Error in nename bad filemnames" + con.nick + " " + Err.ToString, True, False)
                                End Try
                            End If
                            ' The whole payload is used as the search pattern in that folder. Only
                            ' names containing ".wav" or ".mp3" are sent back, one "iREC:SD" line
                            ' each.
                            Dim myfiles2() As FileInfo = mystoreadir.GetFiles(Mid(request, 10, 1000))
                            For d = 0 To myfiles2.Count - 1
                                If InStr(myfiles2(d).Name, ".wav") > 0 Or InStr(myfiles2(d).Name, ".mp3") > 0 Then

                                    con.streamw.WriteLine("iREC:SD" + myfiles2(d).Name)
                                End If
                            Next
                        Catch ex As Exception
                            SetItems("ERR" + con.nick + " -Request File List " + Err.ToString)
                        End Try
                        '"SF" Filename
                    Case "SF" 'Single File
                        Try ' Safty net
                            SetItems("MSG" + con.nick + " -Request File")
                            ' The file is read whole and sent on a single line as Base64, with no
                            ' "iREC:" prefix.
                            Dim FileBy() As Byte = My.Computer.FileSystem.ReadAllBytes(InStore(MystorePath + Mid(request, 10, 7) + "\" + Mid(request, 10, 120)))
                            con.streamw.WriteLine(Convert.ToBase64String(FileBy))
                        Catch ex As Exception
                            SetItems("ERR" + con.nick + " -Request File Error " + Err.ToString)
                        End Try
                        'XML Format
                    Case "SX" 'Single XML File sends XML and txt
                        Dim mystr As String = ""
                        Try ' Safty net
                            SetItems("MSG" + con.nick + " -Request XML")
                            ' The month folder is again the first seven payload characters, and
                            ' the file name is the payload itself, up to 120 characters.
                            mystr = InStore(MystorePath + Mid(request, 10, 7) + "\" + Mid(request, 10, 120))
                            If My.Computer.FileSystem.FileExists(mystr) Then
                                Dim fileText As String = My.Computer.FileSystem.ReadAllText(mystr)
                                ' The reply is the right-trimmed requested name followed directly
                                ' by the file text, with no separator between them.
                                mystr = RTrim(Mid(request, 10, 120)) + fileText
                                con.streamw.WriteLine("iREC:SX" + mystr)
                            End If
                        Catch ex As Exception
                            SetItems("ERR" + con.nick + " -Request XML Error " + Err.ToString)
                        End Try
                        'notes format
                        Try ' Safty net
                            ' For an .xml request, the companion note keeps the name up to and
                            ' including the dot and ends in "txt". For example, "2015_03_a.xml"
                            ' has ".xml" at i=10, so Mid(payload,1,10) is "2015_03_a." and the
                            ' note is "2015_03_a.txt". It is sent as "iREC:SN" when it exists.
                            Dim i As Integer = InStr(Mid(request, 10, 120), ".xml")
                            If i > 0 Then
                                mystr = InStore(MystorePath + Mid(request, 10, 7) + "\" + Mid(request, 10, i) + "txt")
                                If My.Computer.FileSystem.FileExists(mystr) Then
                                    Dim fileText As String = My.Computer.FileSystem.ReadAllText(mystr)
                                    mystr = RTrim(Mid(request, 10, 120)) + fileText
                                    con.streamw.WriteLine("iREC:SN" + mystr)
                                End If
                            End If
                        Catch ex As Exception
                            SetItems("ERR" + con.nick + " -Request Note Error " + Err.ToString)
                        End Try
                    Case "TN" 'Notes
                        Try ' Safty net              
                            SetItems("MSG" + con.nick + " -Note Received")

                            ' The note is laid out as "name.txtXXXtext". Mid(request,10,i-6) ends
                            ' at position i+3, so the name keeps ".txt". The text starts after
                            ' "XXX" at i+7, is capped at 400 characters, and overwrites any
                            ' existing note.
                            Dim i As Integer = InStr(request, ".txtXXX")
                            If i > 0 Then
                                My.Computer.FileSystem.WriteAllText(InStore(MystorePath + Mid(request, 10, 7) + "\" + Mid(request, 10, i - 6)), Mid(request, i + 7, 400), False)
                            End If

                        Catch ex As Exception
                            SetItems("ERR" + con.nick + " -Request Note Error " + Err.ToString)
                        End Try

                        'Directory 
                    Case "SL" 'Single Dir
                        Dim adres As String = ""
                        Try ' Safty net
                            SetItems("MSG" + con.nick + " -Request Directory List")
                            adres = Mid(request, 10, 100)
                            ' An empty payload or "\" lists the store root itself.
                            If adres = "" Or adres = "\" Then adres = MystorePath
                            If My.Computer.FileSystem.DirectoryExists(adres) Then
                                Dim mystoreadir = New IO.DirectoryInfo(adres)

                                Dim dirIndex As Integer

                                Dim subDirs() As IO.DirectoryInfo = mystoreadir.GetDirectories
                                For dirIndex = 0 To subDirs.Count - 1
                                    Dim year As String = Mid(subDirs(dirIndex).Name, 1, 4)
                                    Dim month As String = Mid(subDirs(dirIndex).Name, 6, 2)

                                    ' Only folders named like "yyyy_mm" with a year from 2012 to
                                    ' 2098 and a month from 1 to 12 are reported. For example,
                                    ' "2015_03" gives "iREC:SL2015_03", while "2011_05" and
                                    ' "2015_13" are skipped.
                                    If Val(year) > 2011 And Val(month) > 0 Then
                                        If Val(year) < 2099 And Val(month) < 13 Then
                                            con.streamw.WriteLine("iREC:SL" + year + "_" + month)
                                        End If
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                            SetItems("ERR" + con.nick + " -Request Directory List Error " + Err.ToString)
                        End Try
                    Case "TL" 'Player Logfile Log
                        Try ' Safty net 
                            SetItems("MSG" + con.nick + " -Player Log Received")
                            ' File number 77 is shared by every player thread, so the lock keeps
                            ' one thread at a time using it. The opening FileClose clears it in
                            ' case it is still open.
                            SyncLock PlayerLogLock ' one player thread at a time opens the log
                                FileClose(77)
                                FileOpen(77, MystorePath + "LOG\" + "PlayerLog.txt", OpenMode.Append)
                                ' Each log line is the current time, the nick and up to 100
                                ' payload characters, separated by commas.
                                PrintLine(77, DateTime.Now + "," + con.nick + "," + Mid(request, 10, 100))
                                FileClose(77)
                            End SyncLock

                        Catch ex As Exception
                            SetItems("ERR" + con.nick + " -Request Log Received Error " + Err.ToString)
                        End Try
                    Case "SI" 'File Info
                        Dim mystr As String = ""
                        Try ' Safty net 
                            SetItems("MSG" + con.nick + " -Request file info")
                            mystr = InStore(MystorePath + Mid(request, 10, 7) + "\" + Mid(request, 10, 120))
                            If My.Computer.FileSystem.FileExists(mystr) Then
                                Dim info As FileInfo = My.Computer.FileSystem.GetFileInfo(mystr)
                                ' The reply packs the length as ten zero-padded digits (1234 gives
                                ' "0000001234"), the last-write and creation times each padded or
                                ' cut to 20 characters, and then the name.
                                mystr = info.Length.ToString("0000000000") + Mid(info.LastWriteTime.ToString + Space(20), 1, 20) + Mid(info.CreationTime.ToString + Space(20), 1, 20) + info.Name
                            End If
                        Catch ex As Exception
                            SetItems("ERR" + con.nick + " -Request file info Error " + Err.ToString)
                        End Try
                        ' A reply is always sent. When the file does not exist, mystr still holds
                        ' the requested path, so that path is what the player receives.
                        con.streamw.WriteLine("iREC:SI" + mystr)
                        'Dirct commands
                    Case "ST" 'Stop command  
                        ' The recorder is stopped only when the request contains the text
                        ' STOPRECORDER.
                        If InStr(request, "STOPRECORDER") > 0 Then Anhalten()
                        'Avaya stuff
                    Case "TA" 'Avaya Summary
                        Dim adress As String = MystorePath + Mid(request, 10, 7) + "\"
                        If InStr(request, " ! ") > 0 Then
                            ' Splits the payload into a file name n and a six-character value m,
                            ' which sits between " ! " and the rest of the line.
                            Dim n As String = Mid(request, 10, InStr(request, " ! ") - 10)
                            Dim m As String = Mid(request, (InStr(request, " ! ") + 3), 6)
                            Dim z As String
                            Try
                                Dim x As Integer
                                ' If n already contains a "T", the six characters after that T are
                                ' replaced by m. Otherwise "T" plus m is placed before the
                                ' extension. For example, "abc.wav" gives x=3, so z is "abc" + "T"
                                ' + m + ".wav"; a ".pcap" name moves the split one character
                                ' further left.
                                If InStr(n, "T") > 0 Then
                                    z = Mid(n, 1, InStr(n, "T")) + m + Mid(n, InStr(n, "T") + 7, 10)
                                Else
                                    x = 4
                                    If InStr(n, ".pcap") Then x = 5
                                    x = Len(n) - x
                                    z = Mid(n, 1, x) + "T" + m + Mid(n, x + 1, 10)
                                End If

                                ' The path is checked against the store before renaming, and a
                                ' missing file is only logged.
                                If My.Computer.FileSystem.FileExists(InStore(adress + n)) Then

                                    My.Computer.FileSystem.RenameFile(adress + n, z)
                                Else
                                    Meldung(adress + n + " not found in TAN store> ", True, False)

                                End If
                            Catch ex As Exception
                                Meldung("Event:" + Str(Err.Number) + "<in TAN store> ", True, False)
                            End Try
                        End If
                End Select

                ' While Fileserv is set, every request is followed by an "iREC:ED" line.
                If Fileserv Then con.streamw.WriteLine("iREC:ED")

                con.streamw.Flush()

            Catch ex As Exception
                ' A broken link, or one whose writer SendToAllClients has already dropped, ends here.
                If Err.Number = 57 Or TypeOf ex Is ObjectDisposedException Then

                    Try
                        Dim index = 1
                        Dim retval As Boolean

                        ' The list is rescanned until no entry sharing this stream is left. Each
                        ' removal closes the streams and clears the nick from the player list, and
                        ' Exit While then ends the thread.
                        Do
                            retval = True

                            For index = 1 To PlayerConnections.Count
                                If PlayerConnections.Item(index - 1).stream Is con.stream Then
                                    PlayerConnections.RemoveAt(index - 1)
                                    con.stream.Close()
                                    con.streamr.Close()
                                    con.streamw.Close()
                                    SetItems("CLR" + con.nick)
                                    retval = False
                                    Exit For
                                End If
                            Next
                        Loop Until (retval = True)
                        con.stream.Close()
                        Exit While
                    Catch ex2 As Exception
                        Meldung("Error in Closing connection" + con.nick, True, False)
                    End Try

                End If

            End Try
        End While
    End Sub

    ''' <summary>
    ''' Picks the IPv4 address the listener will bind to and reads the player port from the
    ''' configuration form.
    ''' </summary>
    Private Sub IPadapter()
        Try
            Dim HostName As String = Dns.GetHostName()            'String to store Hostname

            Dim IpEntries As IPHostEntry = Dns.GetHostEntry(HostName)       ' This class provides a container for internet host address information.

            Dim MyIP As IPAddress = Nothing

            Dim addr() As IPAddress = Dns.GetHostEntry(Environment.MachineName).AddressList

            ' When the machine has several IPv4 addresses, the last one listed wins. If there is
            ' none, MyIP stays Nothing and the ToString below throws, which lands in the Catch.
            For Each address As IPAddress In addr
                If address.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                    MyIP = address
                End If
            Next

            MyOwnIP = MyIP.ToString
            Konfig.MyIPdet.Text = MyOwnIP

            ' A non-blank OWNTCP field overrides the detected address. A blank field is filled
            ' with the detected one so the form shows it.
            If LTrim(RTrim(Konfig.OWNTCP.Text)) = "" Then
                Konfig.OWNTCP.Text = MyOwnIP
            Else
                MyOwnIP = LTrim(RTrim(Konfig.OWNTCP.Text))
            End If

            ' Val turns a blank or non-numeric port into 0, which later stops
            ' ListenToNewConnection from starting a listener.
            IPport = Val(Konfig.PlayerPort.Text)
            Meldung("Get IP adapter address " + MyOwnIP + " player port " + IPport.ToString, True, False)
        Catch ex As Exception
            Meldung("Error " + Err.Number.ToString + "  in getting IP adapter address", True, True)
        End Try
    End Sub


End Class
