''' <summary>
''' The password dialog. Mainform creates it with itself as the parent; nothing shows it yet.
''' </summary>
Public Class FormClassPassword
    Inherits Form

    Private myParent As Form

    Sub New(ByVal myForm As Form)
        MyBase.New()
        myParent = myForm
        Me.Text = "Password"
    End Sub

End Class
