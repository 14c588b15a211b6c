<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsers
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsers))
        Me.lblUsersMain = New System.Windows.Forms.Label()
        Me.ImageListBig = New System.Windows.Forms.ImageList(Me.components)
        Me.dgvUsersEdit = New System.Windows.Forms.DataGridView()
        Me.btnUsersEditOK = New System.Windows.Forms.Button()
        Me.btnUsersEditCancel = New System.Windows.Forms.Button()
        Me.lblUsersCaptionMain = New System.Windows.Forms.Label()
        Me.lblUsersEditCaption = New System.Windows.Forms.Label()
        CType(Me.dgvUsersEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUsersMain
        '
        Me.lblUsersMain.BackColor = System.Drawing.Color.White
        Me.lblUsersMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUsersMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsersMain.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUsersMain.ImageIndex = 0
        Me.lblUsersMain.ImageList = Me.ImageListBig
        Me.lblUsersMain.Location = New System.Drawing.Point(0, 0)
        Me.lblUsersMain.Name = "lblUsersMain"
        Me.lblUsersMain.Size = New System.Drawing.Size(824, 64)
        Me.lblUsersMain.TabIndex = 16
        Me.lblUsersMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageListBig
        '
        Me.ImageListBig.ImageStream = CType(resources.GetObject("ImageListBig.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBig.TransparentColor = System.Drawing.Color.White
        Me.ImageListBig.Images.SetKeyName(0, "")
        '
        'dgvUsersEdit
        '
        Me.dgvUsersEdit.AllowUserToResizeColumns = False
        Me.dgvUsersEdit.AllowUserToResizeRows = False
        Me.dgvUsersEdit.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvUsersEdit.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvUsersEdit.BackgroundColor = System.Drawing.Color.Silver
        Me.dgvUsersEdit.CausesValidation = False
        Me.dgvUsersEdit.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.dgvUsersEdit.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkSlateGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvUsersEdit.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvUsersEdit.ColumnHeadersHeight = 40
        Me.dgvUsersEdit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvUsersEdit.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvUsersEdit.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.dgvUsersEdit.EnableHeadersVisualStyles = False
        Me.dgvUsersEdit.Location = New System.Drawing.Point(145, 84)
        Me.dgvUsersEdit.MultiSelect = False
        Me.dgvUsersEdit.Name = "dgvUsersEdit"
        Me.dgvUsersEdit.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.SlateGray
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.DarkSlateGray
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvUsersEdit.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvUsersEdit.RowHeadersWidth = 40
        Me.dgvUsersEdit.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvUsersEdit.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvUsersEdit.RowTemplate.Height = 40
        Me.dgvUsersEdit.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUsersEdit.ShowEditingIcon = False
        Me.dgvUsersEdit.Size = New System.Drawing.Size(527, 333)
        Me.dgvUsersEdit.TabIndex = 17
        '
        'btnUsersEditOK
        '
        Me.btnUsersEditOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnUsersEditOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUsersEditOK.Location = New System.Drawing.Point(634, 453)
        Me.btnUsersEditOK.Name = "btnUsersEditOK"
        Me.btnUsersEditOK.Size = New System.Drawing.Size(75, 30)
        Me.btnUsersEditOK.TabIndex = 18
        Me.btnUsersEditOK.Text = "OK"
        Me.btnUsersEditOK.UseVisualStyleBackColor = True
        '
        'btnUsersEditCancel
        '
        Me.btnUsersEditCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnUsersEditCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUsersEditCancel.Location = New System.Drawing.Point(725, 453)
        Me.btnUsersEditCancel.Name = "btnUsersEditCancel"
        Me.btnUsersEditCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnUsersEditCancel.TabIndex = 19
        Me.btnUsersEditCancel.Text = "Cancel"
        Me.btnUsersEditCancel.UseVisualStyleBackColor = True
        '
        'lblUsersCaptionMain
        '
        Me.lblUsersCaptionMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUsersCaptionMain.AutoSize = True
        Me.lblUsersCaptionMain.BackColor = System.Drawing.Color.White
        Me.lblUsersCaptionMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsersCaptionMain.Location = New System.Drawing.Point(30, 9)
        Me.lblUsersCaptionMain.Name = "lblUsersCaptionMain"
        Me.lblUsersCaptionMain.Size = New System.Drawing.Size(169, 20)
        Me.lblUsersCaptionMain.TabIndex = 20
        Me.lblUsersCaptionMain.Text = "Hand Monitor Users"
        '
        'lblUsersEditCaption
        '
        Me.lblUsersEditCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUsersEditCaption.AutoSize = True
        Me.lblUsersEditCaption.BackColor = System.Drawing.Color.White
        Me.lblUsersEditCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsersEditCaption.Location = New System.Drawing.Point(67, 37)
        Me.lblUsersEditCaption.Name = "lblUsersEditCaption"
        Me.lblUsersEditCaption.Size = New System.Drawing.Size(180, 20)
        Me.lblUsersEditCaption.TabIndex = 21
        Me.lblUsersEditCaption.Text = "Add edit or delete Users"
        '
        'frmUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(824, 507)
        Me.Controls.Add(Me.lblUsersEditCaption)
        Me.Controls.Add(Me.lblUsersCaptionMain)
        Me.Controls.Add(Me.btnUsersEditCancel)
        Me.Controls.Add(Me.btnUsersEditOK)
        Me.Controls.Add(Me.dgvUsersEdit)
        Me.Controls.Add(Me.lblUsersMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUsers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Users"
        Me.TopMost = True
        CType(Me.dgvUsersEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUsersMain As System.Windows.Forms.Label
    Friend WithEvents dgvUsersEdit As System.Windows.Forms.DataGridView
    Friend WithEvents btnUsersEditOK As System.Windows.Forms.Button
    Friend WithEvents btnUsersEditCancel As System.Windows.Forms.Button
    Friend WithEvents lblUsersCaptionMain As System.Windows.Forms.Label
    Friend WithEvents lblUsersEditCaption As System.Windows.Forms.Label
    Friend WithEvents ImageListBig As System.Windows.Forms.ImageList
End Class
