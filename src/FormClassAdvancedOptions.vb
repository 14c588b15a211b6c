Public Class FormClassAdvancedOptions

    Private myParent As Form
    Private myMainform As Mainform
    Public Sub New(ByVal myForm As Form)

        ' This call is required by the designer.
        myParent = myForm
        ' Throws unless myForm is a Mainform.
        myMainform = CType(myParent, Mainform)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Bound controls already wrote the edits into settings, so Reload discards them.
        My.Settings.Reload()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        My.Settings.Save()

    End Sub
End Class
