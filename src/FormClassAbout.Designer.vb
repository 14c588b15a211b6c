Partial Class FormClassAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblVersionCaption As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblLogo As System.Windows.Forms.Label
    Friend WithEvents lblWebsite As System.Windows.Forms.Label
    Friend WithEvents lblTelephone As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.lblProductName = New System.Windows.Forms.Label()
    Me.lblCopyright = New System.Windows.Forms.Label()
    Me.lblVersionCaption = New System.Windows.Forms.Label()
    Me.lblVersion = New System.Windows.Forms.Label()
    Me.lblDescription = New System.Windows.Forms.Label()
    Me.lblLogo = New System.Windows.Forms.Label()
    Me.lblWebsite = New System.Windows.Forms.Label()
    Me.lblTelephone = New System.Windows.Forms.Label()
    Me.SuspendLayout
    '
    'lblProductName
    '
    Me.lblProductName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
                Or System.Windows.Forms.AnchorStyles.Left)  _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.lblProductName.AutoSize = true
    Me.lblProductName.BackColor = System.Drawing.Color.Transparent
    Me.lblProductName.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblProductName.ForeColor = System.Drawing.Color.DarkSlateGray
    Me.lblProductName.Location = New System.Drawing.Point(142, 22)
    Me.lblProductName.Name = "lblProductName"
    Me.lblProductName.Size = New System.Drawing.Size(172, 29)
    Me.lblProductName.TabIndex = 0
    Me.lblProductName.Text = "product name"
    '
    'lblCopyright
    '
    Me.lblCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
                Or System.Windows.Forms.AnchorStyles.Left)  _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.lblCopyright.AutoSize = true
    Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
    Me.lblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblCopyright.ForeColor = System.Drawing.Color.DarkSlateGray
    Me.lblCopyright.Location = New System.Drawing.Point(55, 195)
    Me.lblCopyright.Name = "lblCopyright"
    Me.lblCopyright.Size = New System.Drawing.Size(32, 24)
    Me.lblCopyright.TabIndex = 0
    Me.lblCopyright.Text = "(c)"
    '
    'lblVersionCaption
    '
    Me.lblVersionCaption.AutoSize = true
    Me.lblVersionCaption.BackColor = System.Drawing.Color.Transparent
    Me.lblVersionCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblVersionCaption.ForeColor = System.Drawing.Color.DarkSlateGray
    Me.lblVersionCaption.Location = New System.Drawing.Point(130, 228)
    Me.lblVersionCaption.Name = "lblVersionCaption"
    Me.lblVersionCaption.Size = New System.Drawing.Size(75, 24)
    Me.lblVersionCaption.TabIndex = 0
    Me.lblVersionCaption.Text = "Version"
    '
    'lblVersion
    '
    Me.lblVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
                Or System.Windows.Forms.AnchorStyles.Left)  _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.lblVersion.AutoSize = true
    Me.lblVersion.BackColor = System.Drawing.Color.Transparent
    Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblVersion.ForeColor = System.Drawing.Color.DarkSlateGray
    Me.lblVersion.Location = New System.Drawing.Point(210, 228)
    Me.lblVersion.Name = "lblVersion"
    Me.lblVersion.Size = New System.Drawing.Size(65, 24)
    Me.lblVersion.TabIndex = 0
    Me.lblVersion.Text = "1.1.0.0"
    '
    'lblDescription
    '
    Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
                Or System.Windows.Forms.AnchorStyles.Left)  _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.lblDescription.BackColor = System.Drawing.Color.Transparent
    Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblDescription.ForeColor = System.Drawing.Color.DimGray
    Me.lblDescription.Location = New System.Drawing.Point(143, 85)
    Me.lblDescription.Name = "lblDescription"
    Me.lblDescription.Size = New System.Drawing.Size(258, 81)
    Me.lblDescription.TabIndex = 0
    Me.lblDescription.Text = "description"
    '
    'lblLogo
    '
    Me.lblLogo.BackColor = System.Drawing.Color.Transparent
    Me.lblLogo.Image = My.Resources.Resources.SSCompressed1
    Me.lblLogo.Location = New System.Drawing.Point(21, 22)
    Me.lblLogo.Name = "lblLogo"
    Me.lblLogo.Size = New System.Drawing.Size(100, 168)
    Me.lblLogo.TabIndex = 1
    '
    'lblWebsite
    '
    Me.lblWebsite.AutoSize = true
    Me.lblWebsite.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblWebsite.ForeColor = System.Drawing.Color.DarkSlateGray
    Me.lblWebsite.Location = New System.Drawing.Point(67, 277)
    Me.lblWebsite.Name = "lblWebsite"
    Me.lblWebsite.Size = New System.Drawing.Size(289, 25)
    Me.lblWebsite.TabIndex = 2
    Me.lblWebsite.Text = "www.instrument-supplier.example"
    '
    'lblTelephone
    '
    Me.lblTelephone.AutoSize = true
    Me.lblTelephone.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblTelephone.ForeColor = System.Drawing.Color.DarkSlateGray
    Me.lblTelephone.Location = New System.Drawing.Point(87, 302)
    Me.lblTelephone.Name = "lblTelephone"
    Me.lblTelephone.Size = New System.Drawing.Size(248, 25)
    Me.lblTelephone.TabIndex = 3
    Me.lblTelephone.Text = "Tel:  +44(0)1632 960000"
    '
    'FormClassAbout
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(423, 334)
    Me.ControlBox = false
    Me.Controls.Add(Me.lblTelephone)
    Me.Controls.Add(Me.lblWebsite)
    Me.Controls.Add(Me.lblLogo)
    Me.Controls.Add(Me.lblDescription)
    Me.Controls.Add(Me.lblVersion)
    Me.Controls.Add(Me.lblProductName)
    Me.Controls.Add(Me.lblCopyright)
    Me.Controls.Add(Me.lblVersionCaption)
    Me.ForeColor = System.Drawing.Color.White
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.MaximizeBox = false
    Me.MinimizeBox = false
    Me.Name = "FormClassAbout"
    Me.ShowInTaskbar = false
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "About"
    Me.TopMost = true
    Me.ResumeLayout(false)
    Me.PerformLayout

End Sub
End Class
