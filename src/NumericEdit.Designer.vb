<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumericEdit
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.txbValue = New System.Windows.Forms.TextBox()
        Me.rbtnDecrement = New WindowsApplication1.RepeatButton()
        Me.rBtnIncrement = New WindowsApplication1.RepeatButton()
        Me.SuspendLayout()
        '
        'txbValue
        '
        Me.txbValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbValue.Location = New System.Drawing.Point(42, 3)
        Me.txbValue.Name = "txbValue"
        Me.txbValue.Size = New System.Drawing.Size(100, 29)
        Me.txbValue.TabIndex = 0
        '
        'rbtnDecrement
        '
        Me.rbtnDecrement.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnDecrement.Interval = 100
        Me.rbtnDecrement.Location = New System.Drawing.Point(148, 2)
        Me.rbtnDecrement.Name = "rbtnDecrement"
        Me.rbtnDecrement.Size = New System.Drawing.Size(33, 30)
        Me.rbtnDecrement.TabIndex = 2
        Me.rbtnDecrement.Text = "-"
        Me.rbtnDecrement.UseVisualStyleBackColor = True
        '
        'rBtnIncrement
        '
        Me.rBtnIncrement.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rBtnIncrement.Interval = 100
        Me.rBtnIncrement.Location = New System.Drawing.Point(3, 2)
        Me.rBtnIncrement.Name = "rBtnIncrement"
        Me.rBtnIncrement.Size = New System.Drawing.Size(33, 30)
        Me.rBtnIncrement.TabIndex = 1
        Me.rBtnIncrement.Text = "+"
        Me.rBtnIncrement.UseVisualStyleBackColor = True
        '
        'NumericEdit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.rbtnDecrement)
        Me.Controls.Add(Me.rBtnIncrement)
        Me.Controls.Add(Me.txbValue)
        Me.Name = "NumericEdit"
        Me.Size = New System.Drawing.Size(185, 35)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txbValue As System.Windows.Forms.TextBox
    Friend WithEvents rBtnIncrement As WindowsApplication1.RepeatButton
    Friend WithEvents rbtnDecrement As WindowsApplication1.RepeatButton

End Class
