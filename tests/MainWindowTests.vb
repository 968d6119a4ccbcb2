Imports System.Drawing
Imports System.Reflection

Public Class MainWindowTests

    ''' <summary>Clicks ExitBut and answers "No" to its question.</summary>
    Private Shared Sub ExitAnsweredNo(main As cyraRio.Form1)
        Dim answer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Text = "pelvovo Recording Tool").ToList()
                                        dialog.DialogResult = DialogResult.No
                                    Next
                                End Sub
        answer.Start()
        main.ExitBut.PerformClick()
        answer.Dispose()
    End Sub

    ''' <summary>
    ''' ExitBut answered "No" keeps the window and saves its position; the Yes path ends the
    ''' process with End, so the counter is saved by the routine it calls before that
    ''' (NrRecSchreiben). The next start opens at the saved position with the saved counter.
    ''' </summary>
    <Fact>
    Public Sub ExitSavesPositionAndCounterForNextStart()
        Dim settings = NewSettingsFolder()
        WriteSettings(settings, "Recorder", "StorePath", settings & "store/")
        OnStartedRecorder(Sub(main)
                       main.Location = New Point(123, 45)
                       main.TotRec.Text = "0000042"
                       ExitAnsweredNo(main)
                       Assert.True(main.Visible)
                       GetType(cyraRio.Form1).GetMethod("NrRecSchreiben", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, Nothing)
                   End Sub)
        Assert.Equal({"123", "45"}, File.ReadAllLines(settings & "RecorderPos.txt").Select(Function(l) l.Trim()))
        OnStartedRecorder(Sub(main)
                       Assert.Equal(New Point(123, 45), main.Location)
                       Assert.Equal("0000042", main.TotRec.Text)
                   End Sub)
    End Sub

    ''' <summary>ExitBut answered "No" keeps the PBX session: the recorder's session still answers Echo.</summary>
    <Fact>
    Public Sub ExitAnsweredNoKeepsThePbxSession()
        Using pbx As New PbxStubHost(47011, "alice;1;201;ep;;Agents" & vbLf & "recsoap;1;299;ep;;" & vbLf)
            Dim settings = NewSettingsFolder()
            WriteSettings(settings, pbx.Settings().Concat({"Recorder", "StorePath", settings & "store/", "Recorder", "AgentGRP", "Agents", "PBX", "PBXsoap", "recsoap"}).ToArray())
            OnStartedRecorder(Sub(main)
                           Assert.True(PumpUntil(Function() main.PBXlink.BackColor = Color.GreenYellow, 20))
                           ExitAnsweredNo(main)
                           Dim session = DirectCast(GetType(cyraRio.Form1).GetField("pbxTimer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), cyraRio.myPBX)
                           Assert.Equal(1, session.Echo(CInt(main.pbxSession), CInt(main.pbxKey)))
                       End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Last20 reads the error log in the settings folder (not the working folder) and keeps its
    ''' last 31 lines, also when the log holds a whole multiple of 31 lines.
    ''' </summary>
    <Fact>
    Public Sub Last20ShowsTheLastLinesMeldungWrote()
        Dim settings = NewSettingsFolder()
        WriteSettings(settings, "Recorder", "StorePath", settings & "store/")
        OnStartedRecorder(Sub(main)
                       Dim lines As String()
                       Do
                           main.Meldung("test line", True, False)
                           lines = File.ReadAllLines(settings & "iREC_Error_Log.txt")
                       Loop Until lines.Length Mod 31 = 0
                       main.Last20.PerformClick()
                       Assert.Equal(lines.Skip(lines.Length - 31), main.ErrorLog.Items.Cast(Of Object).Select(Function(i) i.ToString()))
                       Assert.EndsWith(" test line", lines.Last())
                   End Sub)
    End Sub
End Class
