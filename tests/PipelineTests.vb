Imports System.Text.RegularExpressions

''' <summary>
''' Recording pipeline (job 6): CF store listing, reporting record, download, conversion,
''' encryption, storing, backup, path report, deletion. The SynchTimer is stopped and its routine
''' NPcapCheck called directly, so each pass runs once, as a tick would run it.
''' </summary>
Public Class PipelineTests

    ''' <summary>
    ''' Two user lines for the host's user list. The first is an agent in group Agents, which
    ''' matches the AgentGRP setting made in WithRecorder. The second is named recsoap, which
    ''' matches the PBXsoap setting. Each line ends in vbLf so a test can append another user, such
    ''' as 202, by concatenation.
    ''' </summary>
    Private Const Users As String = "alice;1;201;ep;;Agents" & vbLf & "recsoap;1;299;ep;;" & vbLf
    ''' <summary>
    ''' Sample pcap files sit in a data folder beside the test binaries. The trailing "/" lets file
    ''' names be appended directly.
    ''' </summary>
    Private Shared ReadOnly Data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data") & "/"

    ''' <summary>
    ''' Appends one line to the host's records.txt, dated today so the recording lands in this
    ''' month's folder. For example, Record(pbx, "4711", "0301234567") writes
    ''' "4711;4711;&lt;today&gt; 10:15:50;o;PBX0;5;20;1201;alice;0301234567;Bob". The agent number
    ''' 1201, the peer and the 5 from this line reappear in the stored file name the first test
    ''' matches.
    ''' </summary>
    Private Shared Sub Record(pbx As PbxStubHost, confid As String, peer As String, Optional agentNumber As String = "1201", Optional agent As String = "alice", Optional time As String = "10:15:50")
        File.AppendAllText(pbx.DataDir & "records.txt", confid & ";" & confid & ";" & Date.Now.ToString("dd.MM.yyyy") &
                           " " & time & ";o;PBX0;5;20;" & agentNumber & ";" & agent & ";" & peer & ";Bob" & vbLf)
    End Sub

    ''' <summary>Starts the recorder against the stand-in with the timer stopped and runs body.</summary>
    Private Shared Sub WithRecorder(pbx As PbxStubHost, body As Action(Of cyraRio.Form1, String), ParamArray extra As String())
        ' Each call sets XDG_CONFIG_HOME to a new temporary root, so the recorder started below
        ' reads this test's settings and writes under this test's folder.
        Dim settings = NewSettingsFolder()
        ' Only the cdr folder is made here. The store folder, and the month folder inside it, are
        ' left to the recorder; the clear-XML test relies on the month folder not existing yet.
        Directory.CreateDirectory(settings & "cdr")
        ' Triples of element, attribute and value, in the order WriteSettings reads them in steps
        ' of three.
        Dim own = {"Recorder", "StorePath", settings & "store/", "Recorder", "CDRStorepath", settings & "cdr/",
                   "Recorder", "AgentGRP", "Agents", "PBX", "PBXsoap", "recsoap"}
        ' The host's own triples come first, then these, then the test's extra ones. With no host
        ' (the encryption test) only the last two groups are written.
        WriteSettings(settings, If(pbx Is Nothing, {}, pbx.Settings()).Concat(own).Concat(extra).ToArray())
        ' Show loads the settings file just written, so the file must be complete before this
        ' call.
        OnStartedRecorder(Sub(main)
                       ' Disabled before the body runs, so passes happen only where the body calls
                       ' NPcapCheck.
                       main.SynchTimer.Enabled = False
                       ' settings ends in a separator, so the body builds store, cdr and log paths
                       ' by plain concatenation.
                       body(main, settings)
                   End Sub)
    End Sub

    ''' <summary>
    ''' The call list first shows call 4711 active, then ended. Once the agent row has seen both, a
    ''' single pass must convert, store, back up, report and delete the recording.
    ''' </summary>
    <Fact>
    Public Sub EndedAgentCallIsStoredBackedUpReportedAndDeleted()
        Using pbx As New PbxStubHost(47410, Users)
            Record(pbx, "4711", "0301234567")
            ' The stored name keeps the CF name without its "-1.pcap" ending, as the pattern below
            ' expects.
            File.Copy(Data & "call1_pcmu_tones.pcap", pbx.DataDir & "cf/4711-0123456789abc-1.pcap")
            WithRecorder(pbx,
                Sub(main, settings)
                    ' The host's call list: the recorder should put call id 4711 into the first
                    ' agent row.
                    File.WriteAllText(pbx.DataDir & "calls.txt", "501;alice;4711;active" & vbLf)
                    ' Column 4 holds the call id and column 5 the active flag, both compared as
                    ' text.
                    Assert.True(PumpUntil(Function() main.Agent(0, 4) = "4711" AndAlso main.Agent(0, 5) = "True", 10), "call polled")
                    File.WriteAllText(pbx.DataDir & "calls.txt", "501;alice;4711;ended" & vbLf)
                    ' The test waits for the end before the pass, so the pass sees an ended call
                    ' rather than a running one.
                    Assert.True(PumpUntil(Function() main.Agent(0, 5) = "False", 10), "call end polled")

                    main.NPcapCheck()

                    Dim month = settings & "store/" & Date.Now.ToString("yyyy_MM") & "/"
                    Dim stored = StoredThisMonth(settings & "store/")
                    Assert.Single(stored)
                    Dim name = stored(0)
                    ' Expected name: today's yyyy_MM_dd, four digits, agent number 1201, ".i." and
                    ' the peer, "_5_", then the CF name without "-1.pcap". It is anchored at both
                    ' ends so no extra part is allowed.
                    Assert.Matches("^" & Date.Now.ToString("yyyy_MM_dd") & "_\d{4}_1201\.i\.0301234567_5_4711-0123456789abc\.mp3$", name)
                    Dim audio = File.ReadAllBytes(month & name)
                    ' More than 4000 bytes, and an MPEG audio frame sync at the start: byte FF,
                    ' then a byte with its top three bits set.
                    Assert.True(audio.Length > 4000 AndAlso audio(0) = &HFF AndAlso (audio(1) And &HE0) = &HE0, "MPEG audio")
                    Dim xmlName = Path.ChangeExtension(name, "xml")
                    ' The XML beside the mp3 is passed through AESent, as the encryption test does
                    ' with the coded WAV, and must then hold the call id.
                    Assert.Contains("<id>4711</id>", main.AESent(File.ReadAllText(month & xmlName).Trim()))
                    ' The backup in the cdr folder must be byte-for-byte the stored mp3, and it
                    ' keeps the same name.
                    Assert.Equal(audio, File.ReadAllBytes(settings & "cdr/" & name))
                    Assert.True(File.Exists(settings & "cdr/" & xmlName))
                    Assert.False(File.Exists(pbx.DataDir & "cf/4711-0123456789abc-1.pcap"), "deleted from the CF store")
                    ' Path report on the host: the call id, a tab, then the stored name.
                    Assert.Equal("4711" & vbTab & name, File.ReadAllText(pbx.DataDir & "paths.txt").Trim())
                    ' The total counter is shown zero-padded to seven digits.
                    Assert.Equal("0000001", main.TotRec.Text)
                    Assert.Equal("0000", main.FileDetect.Text) ' the last row of the listing counted down
                End Sub)
        End Using
    End Sub

    ''' <summary>Mark_Records: a TCA- marker of the agent's number in TCR/TMP/ leaves FAV/ with the stored name.</summary>
    <Fact>
    Public Sub MarkedRecordingLeavesItsFavFile()
        Using pbx As New PbxStubHost(47450, Users)
            Record(pbx, "4711", "0301234567")
            File.Copy(Data & "call1_pcmu_tones.pcap", pbx.DataDir & "cf/4711-0123456789abc-1.pcap")
            ' An empty marker file named TCA- plus agent number 1201, taken from the record line,
            ' in the CF store's TCR/TMP folder.
            File.WriteAllText(pbx.DataDir & "cf/TCR/TMP/TCA-1201_1.txt", "")
            WithRecorder(pbx,
                Sub(main, settings)
                    main.NPcapCheck()
                    Dim stored = StoredThisMonth(settings & "store/")
                    Assert.Single(stored)
                    ' The FAV copy carries the same name as the file in the month folder.
                    Assert.True(File.Exists(settings & "store/FAV/" & stored(0)), "marked in FAV")
                End Sub, "Recorder", "Mark_Records", "ON")
        End Using
    End Sub

    ''' <summary>
    ''' TCRec: of alice's and bob's ended calls, with a marker for alice (1201) in TCR/TMP/, only
    ''' alice's recording is stored, on the pass after the one that first saw the marker.
    ''' </summary>
    <Fact>
    Public Sub TwoCallRecordingStoresOnlyTheMarkedCall()
        ' A second agent, 202, in the same group. Its record line below uses agent number 1202.
        Using pbx As New PbxStubHost(47460, Users & "bob;1;202;ep;;Agents" & vbLf)
            Record(pbx, "4711", "0301234567")
            Record(pbx, "4712", "0409876543", "1202", "bob")
            File.Copy(Data & "call1_pcmu_tones.pcap", pbx.DataDir & "cf/4711-0123456789abc-1.pcap")
            File.Copy(Data & "call2_pcma_speech.pcap", pbx.DataDir & "cf/4712-0123456789abd-1.pcap")
            ' A marker exists only for 1201, so the 1202 call must not be stored.
            File.WriteAllText(pbx.DataDir & "cf/TCR/TMP/TCA-1201_1.txt", "")
            WithRecorder(pbx,
                Sub(main, settings)
                    ' The first pass sees the marker; only the second stores the marked call, so
                    ' one pass would leave the store empty.
                    main.NPcapCheck()
                    main.NPcapCheck()
                    Dim stored = StoredThisMonth(settings & "store/")
                    Assert.Single(stored)
                    ' Matching "_1201." tells the marked agent's file from the other one.
                    Assert.Contains("_1201.", stored(0))
                End Sub, "Recorder", "TCRec", "ON", "Recorder", "TCRTimeOut", "30")
        End Using
    End Sub

    ''' <summary>
    ''' TCRec: dave's (1203) marker, first seen while bob's unmarked call is handled, runs out of time;
    ''' the pass that deletes it stores neither bob's nor alice's unmarked call.
    ''' </summary>
    <Fact>
    Public Sub ExpiredMarkerOfAnAgentWithoutRecordingMarksNoCall()
        Using pbx As New PbxStubHost(47470, Users & "bob;1;202;ep;;Agents" & vbLf)
            Record(pbx, "4712", "0409876543", "1202", "bob")
            File.Copy(Data & "call2_pcma_speech.pcap", pbx.DataDir & "cf/4712-0123456789abd-1.pcap")
            ' A marker for 1203, an agent with no record line and no recording.
            File.WriteAllText(pbx.DataDir & "cf/TCR/TMP/TCA-1203_0900.txt", "")
            WithRecorder(pbx,
                Sub(main, settings)
                    main.NPcapCheck()
                    ' After the first pass the marker sits in TCF row 1, with the agent number in
                    ' column 0.
                    Assert.Equal("1203", main.TCF(1, 0))
                    ' The marker was first seen 31 minutes ago, past TCRTimeOut.
                    main.TCF(1, 2) = ((Date.Now.Minute + 29) Mod 60).ToString
                    ' TCF(1,2) was just set to (minute + 29) mod 60; at minute 10 that is 39, a
                    ' minute from the previous hour, 31 minutes back and past the timeout of 30.
                    ' The second call is added only now, so the next pass is the one that deletes
                    ' the marker.
                    Record(pbx, "4711", "0301234567")
                    File.Copy(Data & "call1_pcmu_tones.pcap", pbx.DataDir & "cf/4711-0123456789abc-1.pcap")
                    main.NPcapCheck()
                    Assert.False(File.Exists(pbx.DataDir & "cf/TCR/TMP/TCA-1203_0900.txt"), "expired marker deleted")
                    ' No folder starting with "20" means no month folder was made, so nothing was
                    ' stored.
                    Assert.Empty(Directory.GetDirectories(settings & "store/", "20*"))
                    ' The unmarked call stays in the CF store instead of being deleted.
                    Assert.True(File.Exists(pbx.DataDir & "cf/4711-0123456789abc-1.pcap"), "alice's call kept in the CF store")
                End Sub, "Recorder", "TCRec", "ON", "Recorder", "TCRTimeOut", "30")
        End Using
    End Sub

    ''' <summary>
    ''' The reporting record's utc time is checked against the file's time: a record three hours
    ''' older than its file is logged as a possible manipulation, one with the file's time is not.
    ''' </summary>
    <Fact>
    Public Sub RecordFarOlderThanItsFileIsLoggedAsManipulation()
        Using pbx As New PbxStubHost(47480, Users)
            Record(pbx, "4711", "0301234567")
            ' Three hours older than the first record's 10:15:50 time.
            Record(pbx, "4712", "0409876543", time:="07:15:50")
            For Each name In {"4711-0123456789abc-1.pcap", "4712-0123456789abd-1.pcap"}
                File.Copy(Data & "call1_pcmu_tones.pcap", pbx.DataDir & "cf/" & name)
                ' Both files are dated today at 10:15:00 (10.25 hours). That is within a minute of
                ' record 4711, but three hours after record 4712.
                File.SetLastWriteTime(pbx.DataDir & "cf/" & name, Date.Today.AddHours(10.25))
            Next
            WithRecorder(pbx,
                Sub(main, settings)
                    main.NPcapCheck()
                    ' The suspected record is still stored: the check logs and does not block.
                    Assert.Equal(2, StoredThisMonth(settings & "store/").Length)
                    ' Reads iREC_Error_Log.txt in the settings folder, or "" when there is none.
                    Dim log = ErrorLog(settings)
                    Assert.Contains("Possible Manipulation detected in file 4712-", log)
                    Assert.DoesNotContain("Possible Manipulation detected in file 4711-", log)
                    ' Neither file may instead fail the time check with this other message.
                    Assert.DoesNotContain("Time error in add Security Info", log)
                End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' A recording with no record line, at OldCycle 2 and DelFileNT OFF.
    ''' </summary>
    <Fact>
    Public Sub RecordingWithoutRecordIsRetriedThenLoggedAndDeleted()
        Using pbx As New PbxStubHost(47420, Users)
            File.Copy(Data & "call2_pcma_speech.pcap", pbx.DataDir & "cf/4712-0123456789abd-1.pcap")
            WithRecorder(pbx,
                Sub(main, settings)
                    ' A lambda, so each call reads the first listing row's status column afresh.
                    Dim status = Function() main.ListView1.Items(0).SubItems(2).Text
                    main.NPcapCheck()
                    ' Status runs post, then P1, then skip over three passes. The file stays in
                    ' the CF store until the last of them.
                    Assert.Equal("post", status())
                    main.NPcapCheck()
                    Assert.Equal("P1", status())
                    Assert.True(File.Exists(pbx.DataDir & "cf/4712-0123456789abd-1.pcap"), "kept while retried")
                    main.NPcapCheck()
                    Assert.Equal("skip", status())
                    ' At skip the untouched pcap is copied to store/LOG and then deleted from the
                    ' CF store.
                    Assert.Equal(File.ReadAllBytes(Data & "call2_pcma_speech.pcap"), File.ReadAllBytes(settings & "store/LOG/4712-0123456789abd-1.pcap"))
                    Assert.False(File.Exists(pbx.DataDir & "cf/4712-0123456789abd-1.pcap"), "deleted from the CF store")
                    Assert.Empty(Directory.GetDirectories(settings & "store/", "20*"))
                End Sub, "Recorder", "OldCycle", "2", "Recorder", "DelFileNT", "OFF")
        End Using
    End Sub

    ''' <summary>A recording still growing between passes is counted down once its size stays.</summary>
    <Fact>
    Public Sub GrowingRecordingWithoutRecordIsRetriedOnceItStalls()
        Using pbx As New PbxStubHost(47490, Users)
            Dim cf = pbx.DataDir & "cf/4712-0123456789abd-1.pcap"
            File.Copy(Data & "call2_pcma_speech.pcap", cf)
            WithRecorder(pbx,
                Sub(main, settings)
                    Dim status = Function() main.ListView1.Items(0).SubItems(2).Text
                    main.NPcapCheck()
                    Assert.Equal("post", status())
                    ' The file grows by 500 bytes between passes.
                    File.AppendAllText(cf, New String("x"c, 500))
                    main.NPcapCheck()
                    ' Two more passes are needed to reach P1. The first still sees the new size;
                    ' the second sees it unchanged.
                    main.NPcapCheck()
                    Assert.Equal("P1", status())
                End Sub, "Recorder", "OldCycle", "2")
        End Using
    End Sub

    ''' <summary>
    ''' A recording without a record from a year ago is stale and logged and deleted at once; the
    ''' pcap2wav failure of an unreadable recording keeps it in REC\.
    ''' </summary>
    <Fact>
    Public Sub StaleRecordingIsDeletedAtOnceAndUnconvertibleOneKept()
        Using pbx As New PbxStubHost(47495, Users)
            Dim old = pbx.DataDir & "cf/4712-0123456789abd-1.pcap"
            File.Copy(Data & "call2_pcma_speech.pcap", old)
            ' A year old, so it is treated as stale on the very first pass.
            File.SetLastWriteTime(old, Date.Now.AddYears(-1))
            Record(pbx, "4711", "0301234567")
            ' 12000 zero bytes (New Byte(11999)), which pcap2wav can't read, with a record line so
            ' that conversion is tried.
            File.WriteAllBytes(pbx.DataDir & "cf/4711-0123456789abc-1.pcap", New Byte(11999) {})
            WithRecorder(pbx,
                Sub(main, settings)
                    main.NPcapCheck()
                    Assert.False(File.Exists(old), "stale recording deleted from the CF store")
                    Assert.True(File.Exists(settings & "store/LOG/4712-0123456789abd-1.pcap"), "stale recording logged")
                    ' The unreadable recording stays in REC under a name ending
                    ' "4711-0123456789abc.pcap".
                    Assert.Single(Directory.GetFiles(settings & "store/REC/", "*4711-0123456789abc.pcap"))
                End Sub, "Recorder", "DelFileNT", "OFF")
        End Using
    End Sub

    ''' <summary>
    ''' Ticket decoding: a ticket that can't be read (the reporting server refuses the login) reuses
    ''' no record of the ticket before it; an agent's row skipped for its XMLind number gives its
    ''' match to no later row.
    ''' </summary>
    <Fact>
    Public Sub UnreadableTicketAndSkippedRowMatchNoAgent()
        Using pbx As New PbxStubHost(47497, Users)
            Record(pbx, "4711", "0301234567")
            File.Copy(Data & "call1_pcmu_tones.pcap", pbx.DataDir & "cf/4711-0123456789abc-1.pcap")
            ' Two record lines share call id 4713. The first has peer 777, equal to the XMLind
            ' setting below, so its row is skipped.
            Record(pbx, "4713", "777")
            ' This second 4713 line's agent number is a phone number that no user has.
            Record(pbx, "4713", "0409876543", "0301234567", "Carl")
            WithRecorder(pbx,
                Sub(main, settings)
                    ' The first pass stores call 4711, the one match this test allows.
                    main.NPcapCheck()
                    File.Copy(Data & "call2_pcma_speech.pcap", pbx.DataDir & "cf/4713-0123456789abe-1.pcap")
                    Dim login = main.REPpass
                    ' With the wrong reporting password, the 4713 and 4712 recordings meet a
                    ' reporting server that refuses the login.
                    main.REPpass = "wrong"
                    File.Copy(Data & "call2_pcma_speech.pcap", pbx.DataDir & "cf/4712-0123456789abd-1.pcap")
                    main.NPcapCheck()
                    ' The password is restored for the last pass, which must still store neither
                    ' recording.
                    main.REPpass = login
                    main.NPcapCheck()
                    Assert.Single(StoredThisMonth(settings & "store/"))
                End Sub, "General", "XMLind", "777")
        End Using
    End Sub

    ''' <summary>OldCycle 1: a recording without record is deleted at once and leaves no retry slot taken.</summary>
    <Fact>
    Public Sub RecordingWithoutRecordAtOldCycleOneFreesItsRetrySlot()
        Using pbx As New PbxStubHost(47491, Users)
            File.Copy(Data & "call2_pcma_speech.pcap", pbx.DataDir & "cf/4712-0123456789abd-1.pcap")
            WithRecorder(pbx,
                Sub(main, settings)
                    main.NPcapCheck()
                    Assert.False(File.Exists(pbx.DataDir & "cf/4712-0123456789abd-1.pcap"), "deleted from the CF store")
                    ' Every one of the first 1000 retry slots must have column 0 empty after the
                    ' delete.
                    Assert.True(Enumerable.Range(0, 1000).All(Function(slot) String.IsNullOrEmpty(main.SVlat(slot, 0))), "retry slot still taken")
                End Sub, "Recorder", "OldCycle", "1")
        End Using
    End Sub

    ''' <summary>XMLclearF: the first recording of a month whose folder is not there yet leaves its clear XML copy.</summary>
    <Fact>
    Public Sub ClearXmlCopyOfTheMonthsFirstRecordingIsKept()
        Using pbx As New PbxStubHost(47496, Users)
            ' An eleven-digit call id, matched in full in the clear copy below.
            Record(pbx, "47110000001", "0301234567")
            File.Copy(Data & "call1_pcmu_tones.pcap", pbx.DataDir & "cf/47110000001-0123456789abc-1.pcap")
            WithRecorder(pbx,
                Sub(main, settings)
                    main.NPcapCheck()
                    Dim stored = StoredThisMonth(settings & "store/")
                    Assert.Single(stored)
                    ' The clear copy sits in the month folder, named as the mp3 without its
                    ' extension plus "_clearXML.xml".
                    Dim clear = settings & "store/" & Date.Now.ToString("yyyy_MM") & "/" & Path.GetFileNameWithoutExtension(stored(0)) & "_clearXML.xml"
                    ' The clear copy is read as it is, without AESent, and must show the id in
                    ' plain text.
                    Assert.Contains("<id>47110000001</id>", File.ReadAllText(clear))
                End Sub, "General", "XMLclearF", "ON")
        End Using
    End Sub

    <Fact>
    Public Sub EncryptedRecordingDecryptsToTheUnencryptedResult()
        WithRecorder(Nothing,
            Sub(main, settings)
                ' StoreRoot is used directly here because no host settings are written.
                Dim month = main.StoreRoot & Date.Now.ToString("yyyy_MM") & "/"
                For Each name In {"plain", "coded"}
                    File.Copy(Data & "call2_pcma_speech.pcap", main.StoreRoot & "REC/" & name & ".pcap")
                    ' Encryption is set on the configuration form before each Konvert, so only
                    ' "coded" is converted with it on.
                    cyraRio.My.MyProject.Forms.Konfig.EnFile.Checked = (name = "coded")
                    main.Konvert(main.StoreRoot & "REC\" & name & ".pcap")
                Next
                ' CTmp3 OFF keeps the output as WAV, so the plain file starts with "RIFF".
                Dim plain = File.ReadAllBytes(month & "plain.wav")
                Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(plain, 0, 4))
                Dim coded = File.ReadAllText(month & "coded.wav")
                Assert.DoesNotContain("RIFF", coded)
                ' Decoding the coded text and taking its characters as code page 1252 bytes must
                ' give back exactly the plain WAV.
                Assert.Equal(plain, Text.Encoding.GetEncoding(1252).GetBytes(main.AESent(coded)))
            End Sub, "General", "CTmp3", "OFF")
    End Sub

    <Fact>
    Public Sub ReportingSyncReturnsWhenNoRequestIsPending()
        Using pbx As New PbxStubHost(47440, Users)
            WithRecorder(pbx,
                Sub(main, settings)
                    ' With no reporting request pending, the call must still write the path
                    ' report.
                    main.RepRekur = False
                    ' The call id 4711 is the part of the name between "_5_" and "-", as the
                    ' report below expects.
                    main.ReportingSync("2024_05_01_1015_1201.i.0301234567_5_4711-0123456789abc.mp3")
                    Assert.Equal("4711" & vbTab & "2024_05_01_1015_1201.i.0301234567_5_4711-0123456789abc.mp3",
                                 File.ReadAllText(pbx.DataDir & "paths.txt").Trim())
                End Sub)
        End Using
    End Sub
End Class
