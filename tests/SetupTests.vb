Imports System.Reflection

' The class and method names leave out the word "setup": RecStart_Load takes any command-line
' argument holding it (an xunit -class or -method filter too) as the stand-alone setup switch.
Public Class KonfigTests

    ' Controls that setup_speichern does not write: the slave edit fields and show-password
    ' boxes, doCPU (written, read as "not used"), the derived path previews and the mp3 lamp.
    Private Shared ReadOnly NotSaved As String() = {"Sname", "Sipadd", "Suser", "SPW", "SPath", "Sinterval", "Sfrom", "Sto",
        "SlaveHTTPS", "Sschar", "PBXsc", "ShowPW", "Shwpc", "HTTPpwShow", "doCPU", "ResPath", "RESTCRPath", "RepRes", "mp3Led"}

    Private Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Every saved field of the dialog as name -> value, slave rows included.</summary>
    Private Shared Function Fields(k As cyraRio.Konfig) As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)
        For Each c In AllControls(k).Where(Function(x) Not NotSaved.Contains(x.Name))
            If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then values(c.Name) = c.Text
            If TypeOf c Is CheckBox Then values(c.Name) = CStr(DirectCast(c, CheckBox).Checked)
            If TypeOf c Is RadioButton Then values(c.Name) = CStr(DirectCast(c, RadioButton).Checked)
        Next
        For Each row As ListViewItem In k.SlaveView.Items
            values("slave" & row.Index) = String.Join("|", row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(11).Select(Function(s) s.Text)) & "|" & CStr(row.SubItems(3).Tag)
        Next
        Return values
    End Function

    ''' <summary>Writes a small setup file for a program start; returns the settings folder.</summary>
    Private Shared Function RecorderSettings(port As String, ParamArray more As String()) As String
        Dim settings = NewSettingsFolder()
        WriteSettings(settings, {"General", "PlayerPort", port, "General", "OWNTCP", "127.0.0.1",
                      "Recorder", "StorePath", settings & "store/"}.Concat(more).ToArray())
        Return settings
    End Function

    ''' <summary>
    ''' A dialog with every field filled (slaves added and one changed on the Slaves tab) is saved
    ''' by setup_speichern; the next program start reads every field back through setup_lesen.
    ''' </summary>
    <Fact>
    Public Sub SavedFieldsReadBackAtNextStart()
        Dim settings = RecorderSettings("47111")
        Dim saved As Dictionary(Of String, String) = Nothing
        OnUiThread(Sub()
                       cyraRio.My.MyProject.Forms.Form1.Show()
                       Dim k = cyraRio.My.MyProject.Forms.Konfig
                       k.Show()
                       For Each box In AllControls(k).Where(Function(x) Not NotSaved.Contains(x.Name))
                           If TypeOf box Is TextBox OrElse TypeOf box Is ComboBox Then box.Text = "v" & box.Name
                       Next
                       For Each box In AllControls(k).OfType(Of CheckBox).Where(Function(x) Not NotSaved.Contains(x.Name))
                           box.Checked = Not {"OwnDir", "TCRec", "WorkAsConverter", "NWDauto"}.Contains(box.Name)
                       Next
                       k.RBRight.Checked = True
                       k.AppRadioString.Checked = True
                       ' Addresses the next start connects to, and paths in their stored form.
                       k.PBXip.Text = "127.0.0.1:47112" : k.StbyPBX.Text = "127.0.0.1:47113" : k.LicMasterPBX.Text = "127.0.0.1:47114"
                       k.IPAddr.Text = "127.0.0.1:47115" : k.RepIPadr.Text = "127.0.0.1:47116" : k.StbyRep.Text = "127.0.0.1:47117"
                       k.OWNTCP.Text = "127.0.0.1" : k.PlayerPort.Text = "47110" : k.AppIPadr.Text = "127.0.0.1" : k.emailServer.Text = "127.0.0.1"
                       k.Storepath.Text = settings & "store/" : k.CFpath.Text = "/cf/" : k.TCRPath.Text = "/tcr/" : k.OldCycle.Text = "3"
                       k.Tabcntrl.SelectedTab = k.Slaves
                       For Each s In {"1", "2"}
                           k.Sname.Text = "S" & s : k.Sipadd.Text = "127.0.0.1:4719" & s : k.Suser.Text = "u" & s : k.SPW.Text = "p" & s
                           k.SPath.Text = "/log/" : k.Sinterval.Text = s & "5" : k.Sfrom.Text = "0800" : k.Sto.Text = "1700"
                           k.SlaveHTTPS.Checked = s = "1"
                           k.Sadd.PerformClick()
                       Next
                       k.SlaveView.Items(0).Selected = True
                       Assert.Equal("Save", k.Sadd.Text)
                       k.Suser.Text = "changed"
                       k.Sadd.PerformClick()
                       saved = Fields(k)
                       k.setup_speichern()
                   End Sub)
        Assert.Equal("S1|127.0.0.1:47191|changed|****|/log/|ON|0015|0800|1700|||p1", saved("slave0"))
        Assert.True(saved("KeepPCAP") = "True" AndAlso saved("RNDon") = "True" AndAlso saved("NativePCAP") = "True")
        OnUiThread(Sub()
                       cyraRio.My.MyProject.Forms.Form1.Show()
                       Dim k = cyraRio.My.MyProject.Forms.Konfig
                       Dim read = Fields(k)
                       Assert.Empty(saved.Keys.Union(read.Keys).Where(Function(n) Not saved.ContainsKey(n) OrElse Not read.ContainsKey(n) OrElse saved(n) <> read(n)))
                       Assert.Equal("vPlayerPW", k.PlPW)
                   End Sub)
    End Sub

    ''' <summary>
    ''' With a player password the setup button only opens the password box; Enter with a wrong
    ''' password closes the box and leaves the dialog closed, the right one opens it.
    ''' </summary>
    <Fact>
    Public Sub PlayerPasswordGatesTheDialog()
        RecorderSettings("47150", "Recorder", "deLp", "gate1")
        OnUiThread(Sub()
                       Dim main = cyraRio.My.MyProject.Forms.Form1
                       Dim k = cyraRio.My.MyProject.Forms.Konfig
                       main.Show()
                       Dim enter = Sub(typed As String)
                                       main.GoKonfig.PerformClick()
                                       Assert.True(main.PWTB.Visible)
                                       Assert.False(k.Visible)
                                       main.PWTB.Text = typed
                                       GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.PWTB, {New KeyPressEventArgs(ChrW(Keys.Enter))})
                                       Assert.False(main.PWTB.Visible)
                                   End Sub
                       enter("wrong")
                       Assert.False(k.Visible)
                       enter("gate1")
                       Assert.True(k.Visible)
                   End Sub)
    End Sub

    ''' <summary>
    ''' KeepPCAP saved unchecked is read back unchecked into a dialog where it was checked since
    ''' (as Form1.Restart re-reads the file after a refused save).
    ''' </summary>
    <Fact>
    Public Sub UncheckedKeepPcapReadsBackUnchecked()
        RecorderSettings("47160", "Recorder", "KeepPCAP", "ON", "PBX", "PBXip", "127.0.0.1:47161")
        OnUiThread(Sub()
                       cyraRio.My.MyProject.Forms.Form1.Show()
                       Dim k = cyraRio.My.MyProject.Forms.Konfig
                       Assert.True(k.KeepPCAP.Checked)
                       k.KeepPCAP.Checked = False
                       k.setup_speichern()
                       k.KeepPCAP.Checked = True
                       k.setup_lesen()
                       Assert.False(k.KeepPCAP.Checked)
                   End Sub)
    End Sub
End Class
