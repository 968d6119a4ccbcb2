''' <summary>
''' Drives the recorder's PBX session against a PbxStub process serving the user rows below. The
''' tests cover which agents load for group Agents, how RECagentlist.txt narrows them, what an
''' unknown SOAP user leaves, how polled calls enter and leave the conference table ZCCR, and the
''' switch to the standby PBX. Each test writes its settings through StartRecorder, starts Form1 and
''' asserts inside it, using PumpUntil so the timer-driven polls can change state. Calls are steered
''' by rewriting calls.txt in the process's data folder.
''' </summary>
Public Class PbxSessionTests

    ''' <summary>
    ''' Group membership is the last field: alice is in Agents, bob in Agents and Sales, carol only
    ''' in Sales, and recsoap in none. Group Agents therefore loads alice and bob but not carol.
    ''' </summary>
    Private Const Users As String = "alice;1;201;ep;;Agents" & vbLf & "bob;1;202;ep;;Agents,Sales" & vbLf &
                                    "carol;1;203;ep;;Sales" & vbLf & "recsoap;1;299;ep;;" & vbLf

    ''' <summary>
    ''' Joins columns 0 and 1 of the first RAgentCNT Agent rows, giving entries such as "1201
    ''' alice".
    ''' </summary>
    Private Shared Function LoadedAgents(main As cyraRio.Form1) As String()
        Return Enumerable.Range(0, main.RAgentCNT).Select(Function(i) main.Agent(i, 0) & " " & main.Agent(i, 1)).ToArray()
    End Function

    ''' <summary>
    ''' Extra triples are appended without replacing earlier ones; soapUser lets a test name a
    ''' PBXsoap account the PBX has no user for.
    ''' </summary>
    Private Shared Sub StartRecorder(pbx As PbxStubHost, settings As String, soapUser As String, body As Action(Of cyraRio.Form1), ParamArray extra As String())
        WriteSettings(settings, pbx.Settings().Concat({"Recorder", "StorePath", settings & "store/", "Recorder", "AgentGRP", "Agents", "PBX", "PBXsoap", soapUser}).Concat(extra).ToArray())
        OnStartedRecorder(body)
    End Sub

    <Fact>
    Public Sub SessionLoadsTheGroupsAgentsInDemoMode()
        Using pbx As New PbxStubHost(47001, Users)
            Dim settings = NewSettingsFolder()
            StartRecorder(pbx, settings, "recsoap",
                          Sub(main)
                              Assert.True(PumpUntil(Function() main.PBXlink.BackColor = Drawing.Color.GreenYellow, 20))
                              Assert.Equal({"1201 alice", "1202 bob"}, LoadedAgents(main))
                              Assert.True(main.DemoMode)
                              Assert.Contains("PBX: PbxStub Location 127.0.0.1:47001", ErrorLog(settings))
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AgentListAndUnknownSoapUser()
        Using pbx As New PbxStubHost(47002, Users)
            Dim settings = NewSettingsFolder()
            ' With a list of bob and carol, only bob loads, because carol is not in group Agents.
            File.WriteAllText(settings & "RECagentlist.txt", "bob" & vbLf & "carol" & vbLf)
            StartRecorder(pbx, settings, "recsoap",
                          Sub(main) Assert.Equal({"1202 bob"}, LoadedAgents(main)))
            ' A fresh folder, so the agent list file does not apply to the second start.
            settings = NewSettingsFolder()
            StartRecorder(pbx, settings, "nobody",
                          Sub(main)
                              Assert.Equal(0, main.RAgentCNT)
                              Assert.Contains("WARNING: Not found SOAP user in PBX!", ErrorLog(settings))
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub PolledCallEntersAndLeavesTheConferenceTable()
        Using pbx As New PbxStubHost(47003, Users)
            Dim settings = NewSettingsFolder()
            StartRecorder(pbx, settings, "recsoap",
                          Sub(main)
                              ' Looks for the conference id in column 0 of rows 0 to 99 of ZCCR's
                              ' first plane.
                              Dim inTable = Function() Enumerable.Range(0, 100).Any(Function(r) main.ZCCR(0, r, 0) = "4711")
                              File.WriteAllText(pbx.DataDir & "calls.txt", "501;alice;4711;active" & vbLf)
                              Assert.True(PumpUntil(inTable, 10), "call in table")
                              ' a later poll of her call sets her first-message flag ("False" once sent)
                              Assert.True(PumpUntil(Function() main.Agent(0, 6) <> "", 10), "first message due")
                              main.TraceBut.PerformClick()
                              ' TraceBut is expected to log call 501 with conference 4711 and
                              ' alice's Agent(0, 3) value.
                              Assert.Contains("ci.conf:4711 ci.user:" & main.Agent(0, 3) & " ci.call:501", ErrorLog(settings))
                              File.WriteAllText(pbx.DataDir & "calls.txt", "501;alice;4711;ended" & vbLf)
                              Assert.True(PumpUntil(Function() Not inTable(), 10))
                              ' a conference polled again after an earlier row emptied keeps its one row
                              Dim rows = Function(conf As String) Enumerable.Range(0, 100).Count(Function(r) main.ZCCR(0, r, 0) = conf)
                              ' Reactivating 4711 together with a new 4712, then ending 4711
                              ' again, must leave no row for 4711 and exactly one for 4712.
                              File.WriteAllText(pbx.DataDir & "calls.txt", "501;alice;4711;active" & vbLf & "502;bob;4712;active" & vbLf)
                              Assert.True(PumpUntil(Function() rows("4712") = 1, 10), "second conference in table")
                              File.WriteAllText(pbx.DataDir & "calls.txt", "501;alice;4711;ended" & vbLf & "502;bob;4712;active" & vbLf)
                              Assert.True(PumpUntil(Function() rows("4711") = 0, 10), "first conference gone")
                              Assert.Equal(1, rows("4712"))
                              ' alice's ended conference leaves bob in his call
                              Assert.Equal({"False", "True"}, {main.Agent(0, 5), main.Agent(1, 5)})
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub StoppedPbxSwitchesToTheStandby()
        Using standby As New PbxStubHost(47005, Users)
            ' Not in a Using block because it is disposed mid-test and replaced; the lambda
            ' reassigns this captured variable, so the Dispose after the body stops the
            ' replacement.
            Dim pbx As New PbxStubHost(47004, Users)
            Dim settings = NewSettingsFolder()
            StartRecorder(pbx, settings, "recsoap",
                          Sub(main)
                              pbx.Dispose()
                              ' The link lamp goes red first; then the standby lamp and the link
                              ' lamp both turn GreenYellow once the session runs on port 47005.
                              Assert.True(PumpUntil(Function() main.PBXlink.BackColor = Drawing.Color.Red, 20))
                              Assert.True(PumpUntil(Function() main.LedStbPBX.BackColor = Drawing.Color.GreenYellow AndAlso
                                                        main.PBXlink.BackColor = Drawing.Color.GreenYellow, 40))
                              Assert.Contains("PBX: PbxStub Location 127.0.0.1:47005", ErrorLog(settings))
                              ' The old PBX back, so that its poll client stops failing at full speed.
                              pbx = New PbxStubHost(47004, Users)
                              PumpUntil(Function() False, 2)
                          End Sub, "PBX", "StbyPBX", "127.0.0.1:47005")
            pbx.Dispose()
        End Using
    End Sub
End Class
