''' <summary>
''' Starts the recorder from a settings file holding only a store path and a recorder name, then
''' checks the main window, its buttons, the five store subfolders, the error-log path entry and the
''' default CF path.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsWindowAndCreatesStoreFolders()
        Dim settings = NewSettingsFolder()
        Dim store = settings & "store/"
        ' Arguments are section, key, value triples; no CF path is written, which the final
        ' assertion relies on.
        WriteSettings(settings, "Recorder", "StorePath", store, "Recorder", "Rname", "TestRec")
        OnStartedRecorder(Sub(main)
                       ' Pumps until the LOG folder exists before asserting on the window or
                       ' folders.
                       PumpUntil(Function() Directory.Exists(store & "LOG"), 20)
                       Assert.True(main.Visible)
                       Assert.True(main.ExitBut.Visible AndAlso main.GoKonfig.Visible AndAlso main.MainLog.Visible)
                       For Each folder In {"TMP", "REC", "DEL", "NET", "LOG"}
                           Assert.True(Directory.Exists(store & folder), folder)
                       Next
                       Assert.Contains("Final Path= ", ErrorLog(settings))
                       Assert.Equal("/", main.myCFpath) ' the setup read ran to its end without a CF path
                   End Sub)
    End Sub
End Class
