Public Class NetworkDriveTests

    <Fact>
    Public Sub MapDriveTabConnectsAndRemoves()
        OnUiThread(Sub()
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
                   End Sub)
    End Sub
End Class
