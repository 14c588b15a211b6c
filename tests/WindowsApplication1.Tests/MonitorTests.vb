Imports Settings = WindowsApplication1.My.MySettings

''' <summary>
''' Same collection as DialogTests: one shared Mainform, tests run one at a time, and each test
''' begins with Reset.
''' </summary>
<Collection("Monitor")>
Public Class MonitorTests
    Private ReadOnly m As MonitorFixture

    Public Sub New(ByVal fixture As MonitorFixture)
        m = fixture
    End Sub

    <Fact>
    Public Sub RollingBackgroundUsesTheSavedWindowAndFollowsTheStartPanel()
        m.Reset()
        ' The saved 1 s delay and 2 s window are in force from the start.
        Assert.Equal(2, m.Ui(Function() m.Form.Backgnd.AverageLength))
        ' The stub sends the file's rate once a second, so with the 2 s window the background
        ' reaches 40 cps well within WaitFor's 15 s.
        m.Port("counts=40")
        m.WaitFor(Function() m.Form.lblBackground.Text = "40 cps")
    End Sub

    <Fact>
    Public Sub TheHandsSensorStartsAMonitorOnlyOnItsEdge()
        ' cts=1 means no hands are present, so only the change to cts=0 below is an edge.
        m.Reset("counts=10 cts=1")
        m.Port("counts=10 cts=0")
        m.WaitFor(Function() m.Form.pnlUserSelect.Visible)
        m.Ui(Sub() m.Form.btnUserCancel.PerformClick())
        ' With cts held at 0 for about two packets, the Start panel must stay: a held level does
        ' not start another monitor.
        Threading.Thread.Sleep(2500)
        Assert.True(m.Ui(Function() m.Form.pnlStart.Visible))
        m.Port("counts=10 cts=1")
        ' 1.5 s covers at least one packet with cts=1, so the next cts=0 is a new edge.
        Threading.Thread.Sleep(1500)
        m.Port("counts=10 cts=0")
        m.WaitFor(Function() m.Form.pnlUserSelect.Visible)
        ' Reset writes the file without cts, which the stub reads as 1.
        m.Reset()
    End Sub

    <Fact>
    Public Sub SelectsAUserByClickAndByVoice()
        m.Reset()
        m.PressStart()
        ' The three rows come from the three users that the fixture wrote to Users.csv.
        Assert.Equal(3, m.Ui(Function() m.Form.dgvUsersSelect.Rows.Count))
        Assert.Equal("Cat", m.Ui(Function() m.Form.dgvUsersSelect.Rows(2).Cells("UserName").Value))
        ' OK stays disabled until a user is picked; a click on Cat's row enables it.
        Assert.False(m.Ui(Function() m.Form.btnUserOk.Enabled))
        m.Ui(Sub()
                 m.Form.dgvUsersSelect.CurrentCell = m.Form.dgvUsersSelect.Rows(2).Cells(0)
                 MonitorFixture.Click(m.Form.dgvUsersSelect)
             End Sub)
        Assert.True(m.Ui(Function() m.Form.btnUserOk.Enabled))
        ' Spoken phrases go through the fixture's PhraseReader to the speech stub. bravo selects
        ' row 1, and move down and move up step the selection from there.
        m.Say("bravo")
        m.WaitFor(Function() m.Form.dgvUsersSelect.CurrentRow.Index = 1)
        m.Say("move down")
        m.WaitFor(Function() m.Form.dgvUsersSelect.CurrentRow.Index = 2)
        m.Say("move up")
        m.WaitFor(Function() m.Form.dgvUsersSelect.CurrentRow.Index = 1)
        m.Say("Cancel Monitor")
        m.WaitFor(Function() m.Form.pnlStart.Visible)
    End Sub

    <Fact>
    Public Sub UserSelectTimesOutToStart()
        m.Reset()
        m.PressStart()
        ' After 18 s the test expects user select still showing, then Start within 5 s more, so
        ' the timeout lies between 18 and 23 s.
        Threading.Thread.Sleep(18000)
        Assert.True(m.Ui(Function() m.Form.pnlUserSelect.Visible))
        m.WaitFor(Function() m.Form.pnlStart.Visible, 5)
    End Sub

    <Fact>
    Public Sub SingleCountAlarmsAboveTheFactorAndLogs()
        m.Reset()
        Dim before As Integer = m.LogLines().Length
        ' Worked numbers: the 10 cps background times AlarmFactor 3 gives 30 cps, and 31 is above
        ' it.
        m.StartMonitor("charlie")
        m.Port("counts=31")
        m.WaitFor(Function() m.Form.pnlResult.Visible)
        Assert.Equal("ALARM", m.Ui(Function() m.Form.lblResult.Text))
        Assert.Equal("30 cps", m.Ui(Function() m.Form.lblAlarmLevel.Text))
        m.WaitFor(Function() m.Form.pnlStart.Visible)
        Dim log() As String = m.LogLines()
        ' A new log file gets a header and one row, which makes 2 lines; otherwise one row is
        ' added.
        Assert.Equal(If(before = 0, 2, before + 1), log.Length)
        Assert.Equal("""Location"",""User Name"",""Alarm"",""Max Measured Rate (cps)"",""Count Time (secs)"",""Alarm Threshold (cps)"",""Background (cps)"",""Background Time (secs)"",""Date""", log(0))
        ' The row holds count time 2 from IntegrationPeriod, threshold 30, background 10, and
        ' background time 2 from the 2 s window.
        Assert.StartsWith("""Bay 2"",""Cat"",""True"",""31"",""2"",""30"",""10"",""2"",", log.Last())
    End Sub

    <Fact>
    Public Sub CpsAboveBackgroundAllowsARateEqualToTheLevel()
        m.Reset()
        m.Ui(Sub()
                 Settings.Default.UseCpsAboveBackgroundAlarm = True
                 ' The level is 25 above the 10 cps background, which makes 35 cps; a rate of
                 ' exactly 35 gives OK.
                 Settings.Default.CpsAboveBackgroundAlarmLevel = 25
             End Sub)
        m.StartMonitor()
        m.Port("counts=35")
        m.WaitFor(Function() m.Form.pnlResult.Visible)
        Assert.Equal("OK", m.Ui(Function() m.Form.lblResult.Text))
        Assert.Equal("35 cps", m.Ui(Function() m.Form.lblAlarmLevel.Text))
        m.WaitFor(Function() m.Form.pnlStart.Visible)
    End Sub

    <Fact>
    Public Sub CountsEachHandInTurnAndLogsBoth()
        m.Reset()
        m.Ui(Sub()
                 ' Sequence 1 counts the left hand, then the right. Bay 3 sends the log to its own
                 ' file, Bay 3 Log.csv.
                 Settings.Default.CountSequence = 1
                 Settings.Default.ResultViewingTime = 2
                 Settings.Default.Location = "Bay 3"
             End Sub)
        m.StartMonitor("bravo")
        Assert.StartsWith("Counting Left Hand", m.Ui(Function() m.Form.lblCounting.Text))
        m.WaitFor(Function() m.Form.pnlResult.Visible AndAlso m.Form.lblResultSequence.Text = "Left Hand")
        ' The rate changes only once the left result shows, so the left hand reads 10 and the
        ' right reads 50, above the 30 threshold.
        m.Port("counts=50")
        m.WaitFor(Function() m.Form.pnlcounting.Visible AndAlso m.Form.lblCounting.Text.StartsWith("Counting Right Hand"))
        m.WaitFor(Function() m.Form.pnlResult.Visible AndAlso m.Form.lblResultSequence.Text = "Right Hand")
        Assert.Equal("ALARM", m.Ui(Function() m.Form.lblResult.Text))
        m.Ui(Sub() m.Form.btnResultOK.PerformClick())
        m.WaitFor(Function() m.Form.pnlStart.Visible)
        Dim log() As String = m.LogLines("Bay 3")
        Assert.StartsWith("""Location"",""User Name"",""LH Alarm"",""LH Max Measured Rate (cps)"",""RH Alarm""", log(0))
        ' Left is False at 10, right is True at 50, and the count time is 2.
        Assert.StartsWith("""Bay 3"",""Bob"",""False"",""10"",""True"",""50"",""2"",", log(1))
    End Sub

    <Fact>
    Public Sub CountsPpeThenBothHands()
        m.Reset()
        m.Ui(Sub()
                 Settings.Default.CountSequence = 2
                 ' 25 s keeps each result showing until OK is clicked.
                 Settings.Default.ResultViewingTime = 25
             End Sub)
        m.StartMonitor()
        Assert.StartsWith("Counting PPE", m.Ui(Function() m.Form.lblCounting.Text))
        m.WaitFor(Function() m.Form.pnlResult.Visible AndAlso m.Form.lblResultSequence.Text = "Personal protection Equipment")
        ' OK on each result moves on at once: to the next count, and after the last to the log.
        ' The designer hides the button, so it is clicked as it would be where shown.
        For Each nextCount As String In {"Counting Left Hand", "Counting Right Hand"}
            m.Ui(Sub() MonitorFixture.Click(m.Form.btnResultOK))
            m.WaitFor(Function() m.Form.pnlcounting.Visible AndAlso m.Form.lblCounting.Text.StartsWith(nextCount))
            m.WaitFor(Function() m.Form.pnlResult.Visible)
        Next
        m.Ui(Sub() MonitorFixture.Click(m.Form.btnResultOK))
        m.WaitFor(Function() m.Form.pnlStart.Visible)
        ' PPE, left and right each give False at 10, followed by count time 2 and threshold 30.
        Assert.StartsWith("""Bay 2"",""Ann"",""False"",""10"",""False"",""10"",""False"",""10"",""2"",""30"",", m.LogLines().Last())
    End Sub

    <Fact>
    Public Sub ShowsTheErrorPanelWhenTheLogCannotBeWritten()
        m.Reset()
        ' This folder is never created, so the log write fails; the next Reset puts
        ' LogFileLocation back.
        m.Ui(Sub() Settings.Default.LogFileLocation = Path.Combine(m.Folder, "missing"))
        m.StartMonitor()
        m.WaitFor(Function() m.Form.pnlLogError.Visible)
        m.WaitFor(Function() m.Form.pnlStart.Visible)
    End Sub

    <Fact>
    Public Sub CancelAbandonsOrVoidsTheCount()
        m.Reset()
        Dim rows As Integer = m.LogLines().Length
        m.StartMonitor()
        ' With CanVoidLastLogEntry False, a cancel during the count adds no row.
        m.Ui(Sub() m.Form.btnCountingCancel.PerformClick())
        m.WaitFor(Function() m.Form.pnlStart.Visible)
        Assert.Equal(rows, m.LogLines().Length)

        m.Ui(Sub() Settings.Default.CanVoidLastLogEntry = True)
        m.StartMonitor()
        ' With voiding on, a spoken cancel during counting adds a row that ends in Void.
        m.Say("Cancel Monitor")
        m.WaitFor(Function() m.Form.pnlStart.Visible)
        Assert.EndsWith(",""Void""", m.LogLines().Last())

        ' On the result panel the cancel voids the reading that was shown.
        m.Ui(Sub() Settings.Default.ResultViewingTime = 25)
        m.StartMonitor("bravo")
        m.WaitFor(Function() m.Form.pnlResult.Visible)
        m.Say("Cancel Monitor")
        m.WaitFor(Function() m.Form.pnlStart.Visible)
        ' The voided row keeps Bob's reading of 10 from the result panel.
        Assert.StartsWith("""Bay 2"",""Bob"",""False"",""10"",", m.LogLines().Last())
        Assert.EndsWith(",""Void""", m.LogLines().Last())
    End Sub

    <Fact>
    Public Sub ReportsRatemeterFaultsInPriorityAndAFaultAbandonsTheCount()
        m.Reset()
        ' Each key is a set of port flags, paired with the ending of lblCommsStatus that the test
        ' expects. Where two conditions are set, the expected message shows the order: NVR comes
        ' before overrange, and overrange comes before the deadtime mismatch.
        Dim messages As New Dictionary(Of String, String) From {
            {"fault=3", " High Voltage Fail"},
            {"fault=1 overrange=1", " NVR Fail"},
            {"overrange=4 general=8", " Overrange"},
            {"general=8", "Deadtime setting on ratemeter different to that requested in this programs options"},
            {"fault=4", " Low Battery"}}
        For Each status In messages
            m.Port("counts=10 " & status.Key)
            m.WaitFor(Function() m.Form.lblCommsStatus.Text.EndsWith(status.Value))
        Next
        m.Reset()
        Dim rows As Integer = m.LogLines().Length
        m.StartMonitor()
        ' A fault during counting returns to Start with no log row. The Reset afterwards clears
        ' the flags, which the stub reads as 0 when they are absent.
        m.Port("counts=10 fault=2")
        m.WaitFor(Function() m.Form.pnlStart.Visible)
        Assert.Equal(rows, m.LogLines().Length)
        m.Reset()
    End Sub

    <Fact>
    Public Sub AutomaticallyFindTriesTheListedPorts()
        m.Reset()
        m.Ui(Sub() Settings.Default.FindComPort = True)
        ' Once Com1 is deleted, the stub closes that port at its next tick. The search should then
        ' find Com3 with its 17 cps within 20 s and save ComPort 3.
        m.Port("counts=17", "Com3")
        File.Delete(Path.Combine(m.Folder, "Com1"))
        m.WaitFor(Function() m.Form.lblCommsStatus.Text.StartsWith("Not receiving from Ratemeter" & vbNewLine & "Searching : "))
        m.WaitFor(Function() m.Form.lblCounts.Visible AndAlso m.Form.lblCounts.Text = "17 cps", 20)
        Assert.Equal(3, m.Ui(Function() Settings.Default.ComPort))
        File.Delete(Path.Combine(m.Folder, "Com3"))
        ' Reset rewrites Com1 and switches the form back to port 1.
        m.Reset()
    End Sub

End Class
