Public Class NetworkDriveTests

    ''' <summary>
    ''' Map Drive tab opened from the started main window, as a user does (the program's start reads
    ''' its own settings folder; an earlier test's settings would refill the tab's fields).
    ''' </summary>
    <Fact>
    Public Sub MapDriveTabConnectsAndRemoves()
        Dim settings = NewSettingsFolder()
        WriteSettings(settings, "Recorder", "StorePath", settings & "store/")
        OnStartedRecorder(Sub(main)
                       Dim setup = cyraRio.My.MyProject.Forms.Konfig
                       setup.Show()
                       Dim mapTab = CType(setup.NWDConnect.Parent, TabPage)
                       CType(mapTab.Parent, TabControl).SelectedTab = mapTab
                       setup.NWDrives.SelectedItem = "Q:"
                       setup.NWDpath.Text = "\\files\rec store"
                       setup.NWDuser.Text = "rec"
                       setup.NWDpass.Text = "pw"
                       setup.NWDConnect.PerformClick()
                       Assert.Equal("Status: Connected!", setup.NWDstatus.Text)
                       setup.NWDremove.PerformClick()
                       Assert.Equal("Status: Not connected", setup.NWDstatus.Text)
                       setup.NWDremove.PerformClick()
                       Assert.Equal("Status: Not connected", setup.NWDstatus.Text)
                       Assert.Contains("Mapping o.k.", ErrorLog(settings))
                       setup.NWDpath.Text = "files\rec store" ' net use fails on a path without \\
                       setup.NWDConnect.PerformClick()
                       Assert.Contains("Mapping failed or timed out", ErrorLog(settings))
                   End Sub)
    End Sub
End Class
