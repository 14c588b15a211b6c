<Collection("Monitor")>
Public Class StartTests
    Private ReadOnly m As MonitorFixture

    Public Sub New(ByVal fixture As MonitorFixture)
        m = fixture
    End Sub

    <Fact>
    Public Sub OpensOnTheStartPanel()
        m.Reset()
        Assert.Equal("Hand Radiation Monitor", m.Ui(Function() m.Form.Text))
        Assert.True(m.Ui(Function() m.Form.pnlStart.Visible AndAlso Not m.Form.pnlUserSelect.Visible))
    End Sub

    <Fact>
    Public Sub LiveReadingsFollowThePortAndComeBack()
        m.Reset("counts=37")
        m.WaitFor(Function() m.Form.lblCounts.Text = "37 cps")
        File.Delete(Path.Combine(m.Folder, "Com1"))
        m.WaitFor(Function() m.Form.lblCommsStatus.Text = "Not receiving from Ratemeter on Com1" AndAlso Not m.Form.lblCounts.Visible)
        m.Port("counts=21")
        m.WaitFor(Function() m.Form.lblCounts.Visible AndAlso m.Form.lblCounts.Text = "21 cps", 20)
    End Sub

End Class
