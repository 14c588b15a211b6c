Public Class frmUsers

    Private myParent As Form
    Private mainform As Mainform

    Public Sub New(myForm As Form)
        Me.myParent = myForm
        ' DirectCast throws if the owner passed in is not a Mainform, so only the main form can
        ' open this dialog.
        Me.mainform = DirectCast(myParent, Mainform)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmUsers_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        dgvUsersEdit.Columns("VerbalTag").HeaderText = "Tag"
        dgvUsersEdit.Columns("UserName").HeaderText = "Name"

    End Sub

    Private Sub frmUsers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Unless the dialog closes with OK, the typed text is cancelled before the edit ends, so
        ' it is dropped instead of being committed as a row.
        If dgvUsersEdit.IsCurrentCellInEditMode Then
            If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then dgvUsersEdit.CancelEdit() 'cancel tag text input (no entry) 
            dgvUsersEdit.EndEdit() 'end cell, close tag text (no empty entry)
        End If

    End Sub

    Private Sub dgvUsersEdit_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvUsersEdit.DataError

        ' Handling the event keeps the grid from showing its own error dialog; bad cell input is
        ' ignored.
        Return

    End Sub

    Private Sub dgvUsersEdit_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles dgvUsersEdit.UserDeletingRow

        Dim Username As String
        ' If the cell value cannot be read as text, the prompt shows no name.
        Try
            Username = CStr(e.Row.Cells(1).Value)
        Catch
            Username = ""
        End Try

        ' Only a No answer keeps the row.
        If MessageBox.Show("Are you sure you want to delete " + Username, "Delete User", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then e.Cancel = True

    End Sub

    Private Sub dgvUsersEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvUsersEdit.KeyDown

        ' Mono's grid deletes the selected row on Delete without raising UserDeletingRow, so there
        ' the prompt is asked here, the grid deletes the row only on Yes, and the grid takes back
        ' the focus that the closed prompt leaves nowhere.
        If e.KeyCode = Keys.Delete AndAlso Type.GetType("Mono.Runtime") IsNot Nothing AndAlso dgvUsersEdit.SelectedRows.Count > 0 AndAlso Not dgvUsersEdit.SelectedRows(0).IsNewRow Then
            Dim deleting As New DataGridViewRowCancelEventArgs(dgvUsersEdit.SelectedRows(0))
            dgvUsersEdit_UserDeletingRow(sender, deleting)
            dgvUsersEdit.AllowUserToDeleteRows = Not deleting.Cancel
            dgvUsersEdit.Focus()
        End If

    End Sub

    Private Sub frmUsers_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated

        dgvUsersEdit.Focus()

    End Sub
End Class
