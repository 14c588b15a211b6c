<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormClassAdvancedOptions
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblStartTextCaption = New System.Windows.Forms.Label()
        Me.lblConfidenceLevelStartUp = New System.Windows.Forms.Label()
        Me.lblOtherConfidenceLevel = New System.Windows.Forms.Label()
        Me.nudSelectionConfidenceLevel = New System.Windows.Forms.NumericUpDown()
        Me.nudStartConfidencelevel = New System.Windows.Forms.NumericUpDown()
        Me.txbStartSystemText = New System.Windows.Forms.TextBox()
        CType(Me.nudSelectionConfidenceLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStartConfidencelevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(583, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(481, 216)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 30)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblStartTextCaption
        '
        Me.lblStartTextCaption.AutoSize = True
        Me.lblStartTextCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTextCaption.Location = New System.Drawing.Point(37, 39)
        Me.lblStartTextCaption.Name = "lblStartTextCaption"
        Me.lblStartTextCaption.Size = New System.Drawing.Size(112, 24)
        Me.lblStartTextCaption.TabIndex = 3
        Me.lblStartTextCaption.Text = "StartUp Text"
        '
        'lblConfidenceLevelStartUp
        '
        Me.lblConfidenceLevelStartUp.AutoSize = True
        Me.lblConfidenceLevelStartUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfidenceLevelStartUp.Location = New System.Drawing.Point(375, 39)
        Me.lblConfidenceLevelStartUp.Name = "lblConfidenceLevelStartUp"
        Me.lblConfidenceLevelStartUp.Size = New System.Drawing.Size(157, 24)
        Me.lblConfidenceLevelStartUp.TabIndex = 5
        Me.lblConfidenceLevelStartUp.Text = "Confidence Level"
        '
        'lblOtherConfidenceLevel
        '
        Me.lblOtherConfidenceLevel.AutoSize = True
        Me.lblOtherConfidenceLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOtherConfidenceLevel.Location = New System.Drawing.Point(295, 113)
        Me.lblOtherConfidenceLevel.Name = "lblOtherConfidenceLevel"
        Me.lblOtherConfidenceLevel.Size = New System.Drawing.Size(237, 24)
        Me.lblOtherConfidenceLevel.TabIndex = 7
        Me.lblOtherConfidenceLevel.Text = "All other confidence Levels"
        '
        'nudSelectionConfidenceLevel
        '
        Me.nudSelectionConfidenceLevel.DecimalPlaces = 3
        Me.nudSelectionConfidenceLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSelectionConfidenceLevel.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudSelectionConfidenceLevel.Location = New System.Drawing.Point(538, 111)
        Me.nudSelectionConfidenceLevel.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSelectionConfidenceLevel.Name = "nudSelectionConfidenceLevel"
        Me.nudSelectionConfidenceLevel.Size = New System.Drawing.Size(120, 29)
        Me.nudSelectionConfidenceLevel.TabIndex = 6
        Me.nudSelectionConfidenceLevel.Value = New Decimal(New Integer() {700, 0, 0, 196608})
        '
        'nudStartConfidencelevel
        '
        Me.nudStartConfidencelevel.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "StartUpConfidenceLevel", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.nudStartConfidencelevel.DecimalPlaces = 3
        Me.nudStartConfidencelevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudStartConfidencelevel.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudStartConfidencelevel.Location = New System.Drawing.Point(538, 37)
        Me.nudStartConfidencelevel.Maximum = New Decimal(New Integer() {100, 0, 0, 131072})
        Me.nudStartConfidencelevel.Name = "nudStartConfidencelevel"
        Me.nudStartConfidencelevel.Size = New System.Drawing.Size(120, 29)
        Me.nudStartConfidencelevel.TabIndex = 4
        Me.nudStartConfidencelevel.Value = My.MySettings.Default.StartUpConfidenceLevel
        '
        'txbStartSystemText
        '
        Me.txbStartSystemText.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "StartUpText", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txbStartSystemText.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbStartSystemText.Location = New System.Drawing.Point(155, 36)
        Me.txbStartSystemText.MaxLength = 30
        Me.txbStartSystemText.Name = "txbStartSystemText"
        Me.txbStartSystemText.Size = New System.Drawing.Size(151, 29)
        Me.txbStartSystemText.TabIndex = 2
        Me.txbStartSystemText.Text = My.MySettings.Default.StartUpText
        '
        'FormClassAdvancedOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 289)
        Me.Controls.Add(Me.lblOtherConfidenceLevel)
        Me.Controls.Add(Me.nudSelectionConfidenceLevel)
        Me.Controls.Add(Me.lblConfidenceLevelStartUp)
        Me.Controls.Add(Me.nudStartConfidencelevel)
        Me.Controls.Add(Me.lblStartTextCaption)
        Me.Controls.Add(Me.txbStartSystemText)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormClassAdvancedOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advanced Setup Options"
        Me.TopMost = True
        CType(Me.nudSelectionConfidenceLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStartConfidencelevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txbStartSystemText As System.Windows.Forms.TextBox
    Friend WithEvents lblStartTextCaption As System.Windows.Forms.Label
    Friend WithEvents nudStartConfidencelevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblConfidenceLevelStartUp As System.Windows.Forms.Label
    Friend WithEvents nudSelectionConfidenceLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOtherConfidenceLevel As System.Windows.Forms.Label
End Class
