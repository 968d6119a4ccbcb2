' The tests share process-wide state (XDG_CONFIG_HOME, ports, the working folder): one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the recorder's own forms in the test process, on one UI thread; each body gets new
''' default instances (Form1, Konfig), as at a program start. The settings folder is the
''' one the program itself picks without RECPATH: ApplicationData\pelvovo\pelvovo Recorder\.
''' </summary>
Public Module RecorderHost

    Private ReadOnly work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private uiThread As Thread

    ''' <summary>
    ''' Runs body on the tests' one UI thread (Mono's WindowsFormsSynchronizationContext posts to the
    ''' first UI thread of the process) and rethrows what it threw. The default Form1 and Konfig are
    ''' disposed afterwards, so the next body gets new ones, as at a program start.
    ''' </summary>
    Public Sub OnUiThread(body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      For Each job In work.GetConsumingEnumerable()
                                          job()
                                      Next
                                  End Sub) With {.IsBackground = True}
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         Dim forms = cyraRio.My.MyProject.Forms
                         If forms.m_Form1 IsNot Nothing Then forms.m_Form1.Dispose()
                         If forms.m_Konfig IsNot Nothing Then forms.m_Konfig.Dispose()
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("UI thread still running")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Starts the main window as the program does (Show runs RecStart_Load with the settings
    ''' folder's setup) and runs body with it on the UI thread.
    ''' </summary>
    Public Sub OnStartedRecorder(body As Action(Of cyraRio.Form1))
        OnUiThread(Sub()
                       Dim main = cyraRio.My.MyProject.Forms.Form1
                       main.Show()
                       body(main)
                   End Sub)
    End Sub

    ''' <summary>Keeps the message loop going until done or the time is up; returns done.</summary>
    Public Function PumpUntil(done As Func(Of Boolean), seconds As Double) As Boolean
        Dim until = Date.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If done() Then Return True
            Thread.Sleep(20)
        Loop While Date.Now < until
        Return done()
    End Function

    ''' <summary>
    ''' A new, empty settings folder as the program finds it (XDG_CONFIG_HOME is Mono's
    ''' ApplicationData); returns it with a trailing separator.
    ''' </summary>
    Public Function NewSettingsFolder() As String
        Dim root = Path.Combine(Path.GetTempPath(), "recorder-test-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", root)
        Dim folder = Path.Combine(root, "pelvovo", "pelvovo Recorder") & "/"
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Writes iRecorder_Setup.xml with plain values (the program reads plain text as well as
    ''' AES); attributes are given per element, e.g. "Recorder", "StorePath", "/tmp/x/".
    ''' </summary>
    Public Sub WriteSettings(folder As String, ParamArray values As String())
        Dim elements As New Dictionary(Of String, String) From {{"General", ""}, {"Recorder", ""}, {"Reporting", ""}, {"PBX", ""}, {"MAP", ""}}
        For i = 0 To values.Length - 1 Step 3
            elements(values(i)) &= " " & values(i + 1) & "=""" & System.Security.SecurityElement.Escape(values(i + 2)) & """"
        Next
        File.WriteAllText(folder & "iRecorder_Setup.xml", "<?xml version=""1.0""?>" & vbLf & "<Setup>" &
            String.Concat(elements.Select(Function(e) "<" & e.Key & e.Value & "/>")) & "</Setup>")
    End Sub

    ''' <summary>The names of the .mp3 files in this month's folder of store (which ends in a separator).</summary>
    Public Function StoredThisMonth(store As String) As String()
        Return Directory.GetFiles(store & Date.Now.ToString("yyyy_MM"), "*.mp3").Select(Function(f) Path.GetFileName(f)).ToArray()
    End Function

    Public Function ErrorLog(folder As String) As String
        Dim logFile = folder & "iREC_Error_Log.txt"
        Return If(File.Exists(logFile), File.ReadAllText(logFile), "")
    End Function

    ''' <summary>
    ''' Stops the player port the way the program's own stop does (Anhalten -> CloseAdapter, here
    ''' without its End) and waits for the listener thread to end, so no foreground thread is left.
    ''' </summary>
    Public Sub StopPlayerListener(main As cyraRio.Form1)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(cyraRio.Form1).GetMethod("CloseAdapter", flags).Invoke(main, Nothing)
        Dim listener = DirectCast(GetType(cyraRio.Form1).GetField("mainthread", flags).GetValue(main), Thread)
        Assert.True(listener.Join(5000), "listener thread still running")
    End Sub
End Module
