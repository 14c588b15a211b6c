Imports Settings = WindowsApplication1.My.MySettings

''' <summary>
''' Shares one MonitorFixture, and so one Mainform and one folder, with MonitorTests through the
''' Monitor collection; xUnit runs a collection's tests one at a time, which the shared form needs.
''' </summary>
<Collection("Monitor")>
Public Class DialogTests
    Private ReadOnly m As MonitorFixture

    Public Sub New(ByVal fixture As MonitorFixture)
        m = fixture
    End Sub

    ''' <summary>
    ''' Clicks a menu item whose dialog is modal, so the click returns only when the dialog closes.
    ''' </summary>
    Private Sub Choose(ByVal item As ToolStripMenuItem, ByVal dialog As Form)
        ' The click is posted with BeginInvoke so that Ui returns at once: a click run inside Ui
        ' would wait for the modal dialog to close and run into Ui's 60-second limit. WaitFor then
        ' polls until the dialog shows.
        m.Ui(Sub() m.Form.BeginInvoke(New Action(AddressOf item.PerformClick)))
        m.WaitFor(Function() dialog.Visible)
    End Sub

    <Fact>
    Public Sub AnyKeyShowsTheMenuEscapeHidesItAndItHidesItself()
        m.Reset()
        m.Key("a"c)
        Assert.True(m.Ui(Function() m.Form.MenuStrip1.Visible))
        ' ChrW(27) is Escape.
        m.Key(ChrW(27))
        Assert.False(m.Ui(Function() m.Form.MenuStrip1.Visible))
        ' The menu's timer is cut to 300 ms so that the 5-second wait below can see it hide the
        ' menu. It is put back to 120000 afterwards so that it cannot hide the menu during later
        ' tests.
        m.Ui(Sub() m.Form.timMenuStrip.Interval = 300)
        m.Key("b"c)
        Assert.True(m.Ui(Function() m.Form.MenuStrip1.Visible))
        m.WaitFor(Function() Not m.Form.MenuStrip1.Visible, 5)
        m.Ui(Sub() m.Form.timMenuStrip.Interval = 120000)
    End Sub

    ''' <summary>
    ''' Keys typed once the window of that title shows: the keyboard stays with Edit Users, and its
    ''' prompt takes them while it is open.
    ''' </summary>
    Private Shared Sub Press(ByVal title As String, ByVal keys As String)
        ' With --sync, xdotool's search waits, up to the 30 s given to WaitForExit, until a
        ' visible window named exactly as title exists. key then sends each space-separated keysym
        ' to the focused window.
        Process.Start("xdotool", "search --sync --onlyvisible --name ""^" & title & "$""").WaitForExit(30000)
        Process.Start("xdotool", "key " & keys).WaitForExit()
    End Sub

    <Fact>
    Public Sub EditUsersWritesTheFileOnOkOnly()
        m.Reset()
        Dim users As String = Path.Combine(m.Folder, "Users.csv")
        Dim original As String = File.ReadAllText(users)
        ' The form keeps one frmUsers, so its Visible shows whether the modal editor is open.
        Dim editor As frmUsers = m.Form.frmUsers

        Choose(m.Form.EditUsersToolStripMenuItem, editor)
        m.Ui(Sub() editor.dgvUsersEdit.Rows(0).Cells("UserName").Value = "Anne")
        m.Ui(Sub() editor.btnUsersEditCancel.PerformClick())
        m.WaitFor(Function() Not editor.Visible)
        ' Cancel leaves Users.csv and the select grid unchanged, though the first name was edited.
        Assert.Equal(original, File.ReadAllText(users))
        Assert.Equal("Ann", m.Ui(Function() m.Form.dgvUsersSelect.Rows(0).Cells("UserName").Value))

        ' A user typed into the new row, and Delete on bravo answered No, then Yes.
        Choose(m.Form.EditUsersToolStripMenuItem, editor)
        ' Focuses the first matching window so that the keystrokes below reach Edit Users.
        Process.Start("xdotool", "search --onlyvisible --name ""^Edit Users$"" windowfocus --sync %1").WaitForExit(30000)
        m.Ui(Sub()
                 editor.dgvUsersEdit.Rows(0).Cells("UserName").Value = "Anne"
                 ' The current cell moves to the new row. There, delta, Tab and Dan fill the tag
                 ' and the name, and Return commits them.
                 editor.dgvUsersEdit.CurrentCell = editor.dgvUsersEdit.Rows(editor.dgvUsersEdit.NewRowIndex).Cells(0)
             End Sub)
        Press("Edit Users", "d e l t a Tab D a n Return")
        ' Row 1 is bravo, because the rows follow Users.csv after its header: alpha, bravo,
        ' charlie.
        m.Ui(Sub() editor.dgvUsersEdit.CurrentCell = editor.dgvUsersEdit.Rows(1).Cells(0))
        For Each answer As String In {"Tab Return", "Return"}
            Press("Edit Users", "Delete")
            Press("Delete User", answer)
            ' The test waits until the editor is enabled again before the next Delete, so the keys
            ' go to the grid and not to the prompt.
            m.WaitFor(Function() editor.Enabled)
        Next
        m.Ui(Sub() editor.btnUsersEditOK.PerformClick())
        m.WaitFor(Function() Not editor.Visible)
        ' Worked through: the alpha row becomes Anne, the bravo line goes with its CRLF, and
        ' delta, Dan is added after charlie, the last line.
        Assert.Equal(original.Replace("Ann", "Anne").Replace("""bravo"",""Bob""" & vbCrLf, "") & """delta"",""Dan""" & vbCrLf, File.ReadAllText(users))
        Assert.Equal("Anne", m.Ui(Function() m.Form.dgvUsersSelect.Rows(0).Cells("UserName").Value))

        ' Restores the file and the select list so that later tests find Ann, Bob and Cat.
        File.WriteAllText(users, original)
        m.Ui(Sub() m.Form.UpdateUserList())
    End Sub

    <Fact>
    Public Sub ConfigureSystemSavesOnOkAndDropsEditsOnCancel()
        m.Reset()
        Dim options As FormClassOptions = m.Form.frmOptions
        Choose(m.Form.ConfigureToolStripMenuItem1, options)
        Assert.True(m.Ui(Function() options.PanelGeneral.Visible))
        ' Nodes(2), the third node, is expected to swap the General panel for the ratemeter comms
        ' panel.
        m.Ui(Sub() options.TreeViewOptions.SelectedNode = options.TreeViewOptions.Nodes(2))
        Assert.True(m.Ui(Function() options.PanelRadhoundComms.Visible AndAlso Not options.PanelGeneral.Visible))
        m.Ui(Sub()
                 ' Each edit is checked after Reload. Four times background gives AlarmFactor 4.0,
                 ' the PPE-and-both-hands button gives CountSequence 2, and 3 s averaging gives
                 ' AverageLength 3.
                 options.neTimesBackground.Value = 4
                 options.rbPpeAndLeftAndRightHand.Checked = True
                 options.neRollingBackgroundAveragingSeconds.Value = 3
                 options._ControlButtonOk.PerformClick()
             End Sub)
        m.WaitFor(Function() Not options.Visible)
        ' The rolling averaging is applied at once, so the background is established again.
        m.WaitFor(Function() m.Form.lblEstablishingCaption.Visible)
        m.WaitFor(Function() m.Form.Backgnd.AverageLength = 3)
        ' Reload reads the saved values back, so the asserts show that OK saved them and did not
        ' only hold them in memory.
        m.Ui(Sub() Settings.Default.Reload())
        Assert.Equal(4.0, m.Ui(Function() Settings.Default.AlarmFactor))
        Assert.Equal(2, m.Ui(Function() Settings.Default.CountSequence))

        Choose(m.Form.ConfigureToolStripMenuItem1, options)
        m.Ui(Sub()
                 options.tbLocation.Text = "Elsewhere"
                 options._ControlButtonCancel.PerformClick()
             End Sub)
        m.WaitFor(Function() Not options.Visible)
        ' Bay 2 is the location that Reset saves, so the Cancel dropped the edit.
        Assert.Equal("Bay 2", m.Ui(Function() Settings.Default.Location))

        ' Puts back the fixture's 2 s window at once; the 1 and 2 passed match the fixture's delay
        ' and window. AlarmFactor and CountSequence are put back by the next Reset.
        m.Ui(Sub()
                 Settings.Default.RollingBackgroundAverageTime = 2
                 m.Form.Backgnd.SetBackgroundAveraging(1, 2)
             End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndAClickClosesIt()
        m.Reset()
        Dim about As FormClassAbout = m.Form.frmAbout
        Choose(m.Form.HelpToolStripMenuItem, about)
        Assert.Equal("Hand Radiation Monitor", m.Ui(Function() about.lblProductName.Text))
        Assert.Equal("1.0.0.0", m.Ui(Function() about.lblVersion.Text))
        Assert.StartsWith("Copyright", m.Ui(Function() about.lblCopyright.Text))
        ' Waits for the box to hide and for Mainform to be enabled, so the next test starts with a
        ' usable form.
        m.Ui(Sub() MonitorFixture.Click(about.lblVersion))
        m.WaitFor(Function() Not about.Visible AndAlso m.Form.Enabled)
    End Sub

    <Fact>
    Public Sub ManualBackgroundIsSavedOnlyWhenItCompletes()
        m.Reset()
        m.Ui(Sub()
                 ' Sets a manual background of 99 cps over a 2 s count, with its button shown;
                 ' StartDisplay applies these settings.
                 Settings.Default.UseRollingBackground = False
                 Settings.Default.ManualBackgroundAverageTime = 2
                 Settings.Default.ManualBackgroundCountsPerSec = 99
                 Settings.Default.AlwaysShowManualBackgroundButton = True
                 m.Form.StartDisplay()
             End Sub)
        m.WaitFor(Function() m.Form.btnManualBackground.Visible AndAlso m.Form.lblBackground.Text = "99 cps")

        ' The first two clicks start and then cancel an update, and the cancelled update must
        ' leave 99 saved.
        m.Ui(Sub() MonitorFixture.Click(m.Form.btnManualBackground))
        Assert.True(m.Ui(Function() m.Form.pnlUpdatingBackground.Visible))
        Assert.Equal("Cancel Background Update", m.Ui(Function() m.Form.btnManualBackground.Text))
        m.Ui(Sub() MonitorFixture.Click(m.Form.btnManualBackground))
        Assert.Equal(99.0, m.Ui(Function() Settings.Default.ManualBackgroundCountsPerSec))

        ' The third click runs to the end: the port's 10 cps over 2 s gives 10.0, which is saved
        ' and still there after Reload.
        m.Ui(Sub() MonitorFixture.Click(m.Form.btnManualBackground))
        m.WaitFor(Function() m.Form.lblBackgroundSecondsRemaining.Text = "1 seconds remaining")
        m.WaitFor(Function() m.Form.btnManualBackground.Text = "Start Background Update")
        m.Ui(Sub() Settings.Default.Reload())
        Assert.Equal(10.0, m.Ui(Function() Settings.Default.ManualBackgroundCountsPerSec))
        ' 18 is the length of "Last Background : ", so only the date part of the label is
        ' compared.
        Assert.Equal("Last Background : " & Now.ToString("ddd d MMM yyyy"), m.Ui(Function() m.Form.lblBackgroundLastUpdated.Text).Substring(0, 18 + Now.ToString("ddd d MMM yyyy").Length))

        ' The next Reset restores UseRollingBackground but not this flag, so the flag is put back
        ' here.
        m.Ui(Sub() Settings.Default.AlwaysShowManualBackgroundButton = False)
    End Sub

End Class

''' <summary>
''' Uses its own fixture, outside the Monitor collection, because exiting closes and disposes that
''' fixture's form. A new fixture makes a new folder and a new Mainform on the shared UI thread.
''' </summary>
Public Class ExitTests
    Implements IClassFixture(Of MonitorFixture)
    Private ReadOnly m As MonitorFixture

    Public Sub New(ByVal fixture As MonitorFixture)
        m = fixture
    End Sub

    <Fact>
    Public Sub ExitClosesTheProgramAndReleasesThePort()
        m.Reset()
        m.Ui(Sub() m.Form.ExitToolStripMenuItem.PerformClick())
        ' Checked straight after Ui returns, since the Exit click has closed the form by then; the
        ' fixture's Dispose then skips Close.
        Assert.True(m.Form.IsDisposed)
        ' The ratemeter port is expected to be closed once the program exits.
        Assert.False(m.Form.state_radhound.IsPortOpen())
    End Sub

End Class
