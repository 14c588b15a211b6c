''' <summary>
''' A button that keeps raising Click while held down: MouseDown starts the timer, each tick calls
''' OnClick, and MouseUp stops it.
''' </summary>
Public Class RepeatButton
    Inherits Button

    Public Timer As System.Windows.Forms.Timer

    Public Sub New()
        Timer = New System.Windows.Forms.Timer
        AddHandler Timer.Tick, AddressOf Me.OnTimer
        Timer.Enabled = False
    End Sub

    ''' <summary>
    ''' Sets the time between repeated clicks in milliseconds, which is also the delay before the
    ''' first one; it must be above zero.
    ''' </summary>
    Public Property Interval() As Integer
        Get
            Return Timer.Interval
        End Get

        Set(ByVal value As Integer)
            Timer.Interval = value
        End Set
    End Property

    Private Sub OnTimer(ByVal sender As Object, ByVal e As EventArgs)
        OnClick(EventArgs.Empty)
    End Sub

    Private Sub RepeatButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Timer.Enabled = True
    End Sub

    Private Sub RepeatButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Timer.Enabled = False
    End Sub
End Class
