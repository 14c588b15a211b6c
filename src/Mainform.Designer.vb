<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mainform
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mainform))
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.lblCounts = New System.Windows.Forms.Label()
        Me.lblCommsStatus = New System.Windows.Forms.Label()
        Me.pnlInstrumentValues = New System.Windows.Forms.Panel()
        Me.lblBackgroundLastUpdated = New System.Windows.Forms.Label()
        Me.lblEstablishingCaption = New System.Windows.Forms.Label()
        Me.btnManualBackground = New System.Windows.Forms.Button()
        Me.lblBackground = New System.Windows.Forms.Label()
        Me.lblBgrndCaption = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.pnlcounting = New System.Windows.Forms.Panel()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblElapsedTimeCaption = New System.Windows.Forms.Label()
        Me.lblElapsedTime = New System.Windows.Forms.Label()
        Me.btnCountingCancel = New System.Windows.Forms.Button()
        Me.TimeProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblCounting = New System.Windows.Forms.Label()
        Me.CountIntegrationTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigureToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnlockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlUserSelect = New System.Windows.Forms.Panel()
        Me.btnUserOk = New System.Windows.Forms.Button()
        Me.btnUserCancel = New System.Windows.Forms.Button()
        Me.dgvUsersSelect = New System.Windows.Forms.DataGridView()
        Me.pnlStart = New System.Windows.Forms.Panel()
        Me.lblStartText = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.pnlUpdatingBackground = New System.Windows.Forms.Panel()
        Me.lblUpdatingBackground = New System.Windows.Forms.Label()
        Me.lblBackgroundSecondsRemaining = New System.Windows.Forms.Label()
        Me.pnlResult = New System.Windows.Forms.Panel()
        Me.lblResultSequence = New System.Windows.Forms.Label()
        Me.lblResultUser = New System.Windows.Forms.Label()
        Me.btnVoidLastReading = New System.Windows.Forms.Button()
        Me.lblAlarmRateCaption = New System.Windows.Forms.Label()
        Me.lblAvgRateCaption = New System.Windows.Forms.Label()
        Me.lblMaxMeasuredRate = New System.Windows.Forms.Label()
        Me.lblAlarmLevel = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.btnResultOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlLogError = New System.Windows.Forms.Panel()
        Me.lblLogError = New System.Windows.Forms.Label()
        Me.lblspeech = New System.Windows.Forms.Label()
        Me.timPanelTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblLogo = New System.Windows.Forms.Label()
        Me.lblAudioText = New System.Windows.Forms.Label()
        Me.lblHandRadiationMonitorCaption = New System.Windows.Forms.Label()
        Me.timMenuStrip = New System.Windows.Forms.Timer(Me.components)
        Me.pnlInstrumentValues.SuspendLayout()
        Me.pnlcounting.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.pnlUserSelect.SuspendLayout()
        CType(Me.dgvUsersSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStart.SuspendLayout()
        Me.pnlUpdatingBackground.SuspendLayout()
        Me.pnlResult.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlLogError.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStatus
        '
        Me.pnlStatus.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlStatus.Location = New System.Drawing.Point(343, 12)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(242, 157)
        Me.pnlStatus.TabIndex = 0
        Me.pnlStatus.Visible = False
        '
        'lblCounts
        '
        Me.lblCounts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCounts.BackColor = System.Drawing.Color.Transparent
        Me.lblCounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblCounts.ForeColor = System.Drawing.Color.White
        Me.lblCounts.Location = New System.Drawing.Point(11, 80)
        Me.lblCounts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCounts.Name = "lblCounts"
        Me.lblCounts.Size = New System.Drawing.Size(576, 122)
        Me.lblCounts.TabIndex = 0
        Me.lblCounts.Text = "9999"
        Me.lblCounts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCommsStatus
        '
        Me.lblCommsStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCommsStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblCommsStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblCommsStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommsStatus.ForeColor = System.Drawing.Color.Red
        Me.lblCommsStatus.Location = New System.Drawing.Point(13, 428)
        Me.lblCommsStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCommsStatus.Name = "lblCommsStatus"
        Me.lblCommsStatus.Size = New System.Drawing.Size(568, 65)
        Me.lblCommsStatus.TabIndex = 2
        '
        'pnlInstrumentValues
        '
        Me.pnlInstrumentValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInstrumentValues.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlInstrumentValues.Controls.Add(Me.lblBackgroundLastUpdated)
        Me.pnlInstrumentValues.Controls.Add(Me.lblEstablishingCaption)
        Me.pnlInstrumentValues.Controls.Add(Me.btnManualBackground)
        Me.pnlInstrumentValues.Controls.Add(Me.lblBackground)
        Me.pnlInstrumentValues.Controls.Add(Me.lblBgrndCaption)
        Me.pnlInstrumentValues.Controls.Add(Me.lblRate)
        Me.pnlInstrumentValues.Controls.Add(Me.lblCounts)
        Me.pnlInstrumentValues.Controls.Add(Me.lblCommsStatus)
        Me.pnlInstrumentValues.Location = New System.Drawing.Point(739, 86)
        Me.pnlInstrumentValues.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlInstrumentValues.Name = "pnlInstrumentValues"
        Me.pnlInstrumentValues.Size = New System.Drawing.Size(591, 507)
        Me.pnlInstrumentValues.TabIndex = 0
        '
        'lblBackgroundLastUpdated
        '
        Me.lblBackgroundLastUpdated.BackColor = System.Drawing.Color.Transparent
        Me.lblBackgroundLastUpdated.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundLastUpdated.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblBackgroundLastUpdated.Location = New System.Drawing.Point(15, 406)
        Me.lblBackgroundLastUpdated.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBackgroundLastUpdated.Name = "lblBackgroundLastUpdated"
        Me.lblBackgroundLastUpdated.Size = New System.Drawing.Size(543, 22)
        Me.lblBackgroundLastUpdated.TabIndex = 10
        Me.lblBackgroundLastUpdated.Text = "last Updated Mon 8 Aug 2012"
        Me.lblBackgroundLastUpdated.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEstablishingCaption
        '
        Me.lblEstablishingCaption.AutoSize = True
        Me.lblEstablishingCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstablishingCaption.ForeColor = System.Drawing.Color.Tan
        Me.lblEstablishingCaption.Location = New System.Drawing.Point(393, 249)
        Me.lblEstablishingCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEstablishingCaption.Name = "lblEstablishingCaption"
        Me.lblEstablishingCaption.Size = New System.Drawing.Size(115, 25)
        Me.lblEstablishingCaption.TabIndex = 9
        Me.lblEstablishingCaption.Text = "establishing"
        Me.lblEstablishingCaption.Visible = False
        '
        'btnManualBackground
        '
        Me.btnManualBackground.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btnManualBackground.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnManualBackground.Location = New System.Drawing.Point(344, 450)
        Me.btnManualBackground.Margin = New System.Windows.Forms.Padding(4)
        Me.btnManualBackground.Name = "btnManualBackground"
        Me.btnManualBackground.Size = New System.Drawing.Size(213, 43)
        Me.btnManualBackground.TabIndex = 8
        Me.btnManualBackground.Text = "Update Background"
        Me.btnManualBackground.UseVisualStyleBackColor = False
        '
        'lblBackground
        '
        Me.lblBackground.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackground.BackColor = System.Drawing.Color.Transparent
        Me.lblBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblBackground.ForeColor = System.Drawing.Color.White
        Me.lblBackground.Location = New System.Drawing.Point(11, 289)
        Me.lblBackground.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBackground.Name = "lblBackground"
        Me.lblBackground.Size = New System.Drawing.Size(576, 114)
        Me.lblBackground.TabIndex = 8
        Me.lblBackground.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblBgrndCaption
        '
        Me.lblBgrndCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBgrndCaption.AutoSize = True
        Me.lblBgrndCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBgrndCaption.ForeColor = System.Drawing.Color.Yellow
        Me.lblBgrndCaption.Location = New System.Drawing.Point(9, 219)
        Me.lblBgrndCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBgrndCaption.Name = "lblBgrndCaption"
        Me.lblBgrndCaption.Size = New System.Drawing.Size(348, 69)
        Me.lblBgrndCaption.TabIndex = 5
        Me.lblBgrndCaption.Text = "Background"
        '
        'lblRate
        '
        Me.lblRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRate.AutoSize = True
        Me.lblRate.BackColor = System.Drawing.Color.SteelBlue
        Me.lblRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.Yellow
        Me.lblRate.Location = New System.Drawing.Point(16, 12)
        Me.lblRate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(156, 69)
        Me.lblRate.TabIndex = 4
        Me.lblRate.Text = "Rate"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlcounting
        '
        Me.pnlcounting.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.pnlcounting.Controls.Add(Me.lblUserName)
        Me.pnlcounting.Controls.Add(Me.lblElapsedTimeCaption)
        Me.pnlcounting.Controls.Add(Me.lblElapsedTime)
        Me.pnlcounting.Controls.Add(Me.btnCountingCancel)
        Me.pnlcounting.Controls.Add(Me.TimeProgressBar)
        Me.pnlcounting.Controls.Add(Me.lblCounting)
        Me.pnlcounting.Location = New System.Drawing.Point(8, 23)
        Me.pnlcounting.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlcounting.Name = "pnlcounting"
        Me.pnlcounting.Size = New System.Drawing.Size(635, 559)
        Me.pnlcounting.TabIndex = 2
        Me.pnlcounting.Visible = False
        '
        'lblUserName
        '
        Me.lblUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.Location = New System.Drawing.Point(20, 60)
        Me.lblUserName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(600, 37)
        Me.lblUserName.TabIndex = 9
        Me.lblUserName.Text = "User Name Label"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblElapsedTimeCaption
        '
        Me.lblElapsedTimeCaption.AutoSize = True
        Me.lblElapsedTimeCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElapsedTimeCaption.Location = New System.Drawing.Point(180, 282)
        Me.lblElapsedTimeCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblElapsedTimeCaption.Name = "lblElapsedTimeCaption"
        Me.lblElapsedTimeCaption.Size = New System.Drawing.Size(195, 36)
        Me.lblElapsedTimeCaption.TabIndex = 8
        Me.lblElapsedTimeCaption.Text = "Elapsed Time"
        '
        'lblElapsedTime
        '
        Me.lblElapsedTime.AutoSize = True
        Me.lblElapsedTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElapsedTime.Location = New System.Drawing.Point(407, 282)
        Me.lblElapsedTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblElapsedTime.Name = "lblElapsedTime"
        Me.lblElapsedTime.Size = New System.Drawing.Size(32, 36)
        Me.lblElapsedTime.TabIndex = 7
        Me.lblElapsedTime.Text = "0"
        Me.lblElapsedTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCountingCancel
        '
        Me.btnCountingCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCountingCancel.Location = New System.Drawing.Point(387, 470)
        Me.btnCountingCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCountingCancel.Name = "btnCountingCancel"
        Me.btnCountingCancel.Size = New System.Drawing.Size(164, 43)
        Me.btnCountingCancel.TabIndex = 6
        Me.btnCountingCancel.Text = "Cancel Monitor"
        Me.btnCountingCancel.UseVisualStyleBackColor = True
        '
        'TimeProgressBar
        '
        Me.TimeProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimeProgressBar.Location = New System.Drawing.Point(87, 385)
        Me.TimeProgressBar.Margin = New System.Windows.Forms.Padding(4)
        Me.TimeProgressBar.MarqueeAnimationSpeed = 8
        Me.TimeProgressBar.Name = "TimeProgressBar"
        Me.TimeProgressBar.Size = New System.Drawing.Size(463, 26)
        Me.TimeProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.TimeProgressBar.TabIndex = 5
        '
        'lblCounting
        '
        Me.lblCounting.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounting.Location = New System.Drawing.Point(4, 137)
        Me.lblCounting.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCounting.Name = "lblCounting"
        Me.lblCounting.Size = New System.Drawing.Size(627, 101)
        Me.lblCounting.TabIndex = 0
        Me.lblCounting.Text = "Counting" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please Wait"
        Me.lblCounting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigureToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1337, 47)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'ConfigureToolStripMenuItem
        '
        Me.ConfigureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditUsersToolStripMenuItem, Me.ConfigureToolStripMenuItem1, Me.UnlockToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ConfigureToolStripMenuItem.Name = "ConfigureToolStripMenuItem"
        Me.ConfigureToolStripMenuItem.Size = New System.Drawing.Size(146, 43)
        Me.ConfigureToolStripMenuItem.Text = "Configure"
        '
        'EditUsersToolStripMenuItem
        '
        Me.EditUsersToolStripMenuItem.Name = "EditUsersToolStripMenuItem"
        Me.EditUsersToolStripMenuItem.Size = New System.Drawing.Size(347, 42)
        Me.EditUsersToolStripMenuItem.Text = "Edit Users"
        '
        'ConfigureToolStripMenuItem1
        '
        Me.ConfigureToolStripMenuItem1.Name = "ConfigureToolStripMenuItem1"
        Me.ConfigureToolStripMenuItem1.Size = New System.Drawing.Size(347, 42)
        Me.ConfigureToolStripMenuItem1.Text = "Configure System"
        '
        'UnlockToolStripMenuItem
        '
        Me.UnlockToolStripMenuItem.Name = "UnlockToolStripMenuItem"
        Me.UnlockToolStripMenuItem.Size = New System.Drawing.Size(347, 42)
        Me.UnlockToolStripMenuItem.Text = "Unlock Configuration"
        Me.UnlockToolStripMenuItem.Visible = False
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(347, 42)
        Me.ExitToolStripMenuItem.Text = "Exit "
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(102, 43)
        Me.HelpToolStripMenuItem.Text = "About"
        '
        'pnlUserSelect
        '
        Me.pnlUserSelect.BackColor = System.Drawing.Color.White
        Me.pnlUserSelect.Controls.Add(Me.dgvUsersSelect)
        Me.pnlUserSelect.Controls.Add(Me.btnUserOk)
        Me.pnlUserSelect.Controls.Add(Me.btnUserCancel)
        Me.pnlUserSelect.Location = New System.Drawing.Point(8, 23)
        Me.pnlUserSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlUserSelect.Name = "pnlUserSelect"
        Me.pnlUserSelect.Size = New System.Drawing.Size(635, 559)
        Me.pnlUserSelect.TabIndex = 1
        Me.pnlUserSelect.Visible = False
        '
        'btnUserOk
        '
        Me.btnUserOk.AutoSize = True
        Me.btnUserOk.Enabled = False
        Me.btnUserOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUserOk.Location = New System.Drawing.Point(264, 487)
        Me.btnUserOk.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUserOk.Name = "btnUserOk"
        Me.btnUserOk.Size = New System.Drawing.Size(135, 43)
        Me.btnUserOk.TabIndex = 0
        Me.btnUserOk.Text = "Continue"
        Me.btnUserOk.UseVisualStyleBackColor = True
        '
        'btnUserCancel
        '
        Me.btnUserCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUserCancel.Location = New System.Drawing.Point(425, 487)
        Me.btnUserCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUserCancel.Name = "btnUserCancel"
        Me.btnUserCancel.Size = New System.Drawing.Size(195, 43)
        Me.btnUserCancel.TabIndex = 1
        Me.btnUserCancel.Text = "Cancel Monitoring"
        Me.btnUserCancel.UseVisualStyleBackColor = True
        '
        'dgvUsersSelect
        '
        Me.dgvUsersSelect.AllowUserToAddRows = False
        Me.dgvUsersSelect.AllowUserToDeleteRows = False
        Me.dgvUsersSelect.AllowUserToResizeColumns = False
        Me.dgvUsersSelect.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvUsersSelect.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvUsersSelect.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvUsersSelect.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgvUsersSelect.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvUsersSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvUsersSelect.CausesValidation = False
        Me.dgvUsersSelect.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgvUsersSelect.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvUsersSelect.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvUsersSelect.ColumnHeadersHeight = 50
        Me.dgvUsersSelect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvUsersSelect.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvUsersSelect.EnableHeadersVisualStyles = False
        Me.dgvUsersSelect.GridColor = System.Drawing.Color.Silver
        Me.dgvUsersSelect.Location = New System.Drawing.Point(13, 23)
        Me.dgvUsersSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvUsersSelect.MultiSelect = False
        Me.dgvUsersSelect.Name = "dgvUsersSelect"
        Me.dgvUsersSelect.ReadOnly = True
        Me.dgvUsersSelect.RowHeadersVisible = False
        Me.dgvUsersSelect.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvUsersSelect.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvUsersSelect.RowTemplate.Height = 40
        Me.dgvUsersSelect.RowTemplate.ReadOnly = True
        Me.dgvUsersSelect.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvUsersSelect.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvUsersSelect.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUsersSelect.ShowCellErrors = False
        Me.dgvUsersSelect.ShowCellToolTips = False
        Me.dgvUsersSelect.ShowEditingIcon = False
        Me.dgvUsersSelect.ShowRowErrors = False
        Me.dgvUsersSelect.Size = New System.Drawing.Size(608, 439)
        Me.dgvUsersSelect.TabIndex = 8
        Me.dgvUsersSelect.TabStop = False
        '
        'pnlStart
        '
        Me.pnlStart.Controls.Add(Me.lblStartText)
        Me.pnlStart.Controls.Add(Me.btnStart)
        Me.pnlStart.Controls.Add(Me.pnlUpdatingBackground)
        Me.pnlStart.Location = New System.Drawing.Point(8, 23)
        Me.pnlStart.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlStart.Name = "pnlStart"
        Me.pnlStart.Size = New System.Drawing.Size(635, 559)
        Me.pnlStart.TabIndex = 0
        '
        'lblStartText
        '
        Me.lblStartText.AutoSize = True
        Me.lblStartText.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartText.Location = New System.Drawing.Point(159, 166)
        Me.lblStartText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStartText.Name = "lblStartText"
        Me.lblStartText.Size = New System.Drawing.Size(298, 72)
        Me.lblStartText.TabIndex = 11
        Me.lblStartText.Text = "Position hands under" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "detector to start"
        Me.lblStartText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStart
        '
        Me.btnStart.AutoSize = True
        Me.btnStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart.Location = New System.Drawing.Point(205, 140)
        Me.btnStart.Margin = New System.Windows.Forms.Padding(4)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(211, 82)
        Me.btnStart.TabIndex = 9
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'pnlUpdatingBackground
        '
        Me.pnlUpdatingBackground.Controls.Add(Me.lblUpdatingBackground)
        Me.pnlUpdatingBackground.Controls.Add(Me.lblBackgroundSecondsRemaining)
        Me.pnlUpdatingBackground.Location = New System.Drawing.Point(35, 78)
        Me.pnlUpdatingBackground.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlUpdatingBackground.Name = "pnlUpdatingBackground"
        Me.pnlUpdatingBackground.Size = New System.Drawing.Size(565, 326)
        Me.pnlUpdatingBackground.TabIndex = 13
        Me.pnlUpdatingBackground.Visible = False
        '
        'lblUpdatingBackground
        '
        Me.lblUpdatingBackground.AutoSize = True
        Me.lblUpdatingBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatingBackground.ForeColor = System.Drawing.Color.Olive
        Me.lblUpdatingBackground.Location = New System.Drawing.Point(89, 59)
        Me.lblUpdatingBackground.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUpdatingBackground.Name = "lblUpdatingBackground"
        Me.lblUpdatingBackground.Size = New System.Drawing.Size(360, 39)
        Me.lblUpdatingBackground.TabIndex = 0
        Me.lblUpdatingBackground.Text = "Updating background"
        '
        'lblBackgroundSecondsRemaining
        '
        Me.lblBackgroundSecondsRemaining.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundSecondsRemaining.ForeColor = System.Drawing.Color.DimGray
        Me.lblBackgroundSecondsRemaining.Location = New System.Drawing.Point(92, 162)
        Me.lblBackgroundSecondsRemaining.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBackgroundSecondsRemaining.Name = "lblBackgroundSecondsRemaining"
        Me.lblBackgroundSecondsRemaining.Size = New System.Drawing.Size(381, 41)
        Me.lblBackgroundSecondsRemaining.TabIndex = 1
        Me.lblBackgroundSecondsRemaining.Text = "36000 Seconds remaining"
        Me.lblBackgroundSecondsRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlResult
        '
        Me.pnlResult.BackColor = System.Drawing.Color.Transparent
        Me.pnlResult.Controls.Add(Me.lblResultSequence)
        Me.pnlResult.Controls.Add(Me.lblResultUser)
        Me.pnlResult.Controls.Add(Me.btnVoidLastReading)
        Me.pnlResult.Controls.Add(Me.lblAlarmRateCaption)
        Me.pnlResult.Controls.Add(Me.lblAvgRateCaption)
        Me.pnlResult.Controls.Add(Me.lblMaxMeasuredRate)
        Me.pnlResult.Controls.Add(Me.lblAlarmLevel)
        Me.pnlResult.Controls.Add(Me.lblResult)
        Me.pnlResult.Controls.Add(Me.btnResultOK)
        Me.pnlResult.Location = New System.Drawing.Point(8, 23)
        Me.pnlResult.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlResult.Name = "pnlResult"
        Me.pnlResult.Size = New System.Drawing.Size(635, 559)
        Me.pnlResult.TabIndex = 3
        '
        'lblResultSequence
        '
        Me.lblResultSequence.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultSequence.Location = New System.Drawing.Point(11, 97)
        Me.lblResultSequence.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblResultSequence.Name = "lblResultSequence"
        Me.lblResultSequence.Size = New System.Drawing.Size(611, 50)
        Me.lblResultSequence.TabIndex = 10
        Me.lblResultSequence.Text = "RightHand"
        Me.lblResultSequence.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblResultUser
        '
        Me.lblResultUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultUser.Location = New System.Drawing.Point(4, 36)
        Me.lblResultUser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblResultUser.Name = "lblResultUser"
        Me.lblResultUser.Size = New System.Drawing.Size(627, 37)
        Me.lblResultUser.TabIndex = 9
        Me.lblResultUser.Text = "User : J. Doe"
        Me.lblResultUser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnVoidLastReading
        '
        Me.btnVoidLastReading.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVoidLastReading.Location = New System.Drawing.Point(387, 470)
        Me.btnVoidLastReading.Margin = New System.Windows.Forms.Padding(4)
        Me.btnVoidLastReading.Name = "btnVoidLastReading"
        Me.btnVoidLastReading.Size = New System.Drawing.Size(164, 43)
        Me.btnVoidLastReading.TabIndex = 8
        Me.btnVoidLastReading.Text = "Cancel Monitor"
        Me.btnVoidLastReading.UseVisualStyleBackColor = True
        '
        'lblAlarmRateCaption
        '
        Me.lblAlarmRateCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmRateCaption.Location = New System.Drawing.Point(168, 367)
        Me.lblAlarmRateCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAlarmRateCaption.Name = "lblAlarmRateCaption"
        Me.lblAlarmRateCaption.Size = New System.Drawing.Size(208, 38)
        Me.lblAlarmRateCaption.TabIndex = 6
        Me.lblAlarmRateCaption.Text = "Alarm Level"
        Me.lblAlarmRateCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAvgRateCaption
        '
        Me.lblAvgRateCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgRateCaption.Location = New System.Drawing.Point(35, 304)
        Me.lblAvgRateCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAvgRateCaption.Name = "lblAvgRateCaption"
        Me.lblAvgRateCaption.Size = New System.Drawing.Size(341, 38)
        Me.lblAvgRateCaption.TabIndex = 5
        Me.lblAvgRateCaption.Text = "Max Measured Rate"
        Me.lblAvgRateCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMaxMeasuredRate
        '
        Me.lblMaxMeasuredRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxMeasuredRate.Location = New System.Drawing.Point(365, 304)
        Me.lblMaxMeasuredRate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaxMeasuredRate.Name = "lblMaxMeasuredRate"
        Me.lblMaxMeasuredRate.Size = New System.Drawing.Size(208, 38)
        Me.lblMaxMeasuredRate.TabIndex = 3
        Me.lblMaxMeasuredRate.Text = "123456 cps"
        Me.lblMaxMeasuredRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAlarmLevel
        '
        Me.lblAlarmLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmLevel.Location = New System.Drawing.Point(365, 367)
        Me.lblAlarmLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAlarmLevel.Name = "lblAlarmLevel"
        Me.lblAlarmLevel.Size = New System.Drawing.Size(208, 38)
        Me.lblAlarmLevel.TabIndex = 2
        Me.lblAlarmLevel.Text = "  3456 cps"
        Me.lblAlarmLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblResult
        '
        Me.lblResult.BackColor = System.Drawing.Color.Transparent
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResult.Location = New System.Drawing.Point(11, 120)
        Me.lblResult.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(609, 141)
        Me.lblResult.TabIndex = 0
        Me.lblResult.Text = "OK"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnResultOK
        '
        Me.btnResultOK.AutoSize = True
        Me.btnResultOK.BackColor = System.Drawing.Color.White
        Me.btnResultOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResultOK.Location = New System.Drawing.Point(43, 464)
        Me.btnResultOK.Margin = New System.Windows.Forms.Padding(4)
        Me.btnResultOK.Name = "btnResultOK"
        Me.btnResultOK.Size = New System.Drawing.Size(100, 43)
        Me.btnResultOK.TabIndex = 1
        Me.btnResultOK.Text = "OK"
        Me.btnResultOK.UseVisualStyleBackColor = False
        Me.btnResultOK.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlLogError)
        Me.GroupBox1.Controls.Add(Me.pnlResult)
        Me.GroupBox1.Controls.Add(Me.pnlStart)
        Me.GroupBox1.Controls.Add(Me.pnlUserSelect)
        Me.GroupBox1.Controls.Add(Me.pnlcounting)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(9, 63)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(653, 596)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'pnlLogError
        '
        Me.pnlLogError.Controls.Add(Me.lblLogError)
        Me.pnlLogError.Location = New System.Drawing.Point(8, 23)
        Me.pnlLogError.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlLogError.Name = "pnlLogError"
        Me.pnlLogError.Size = New System.Drawing.Size(635, 559)
        Me.pnlLogError.TabIndex = 4
        '
        'lblLogError
        '
        Me.lblLogError.AutoSize = True
        Me.lblLogError.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogError.ForeColor = System.Drawing.Color.Red
        Me.lblLogError.Location = New System.Drawing.Point(100, 202)
        Me.lblLogError.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLogError.Name = "lblLogError"
        Me.lblLogError.Size = New System.Drawing.Size(413, 104)
        Me.lblLogError.TabIndex = 0
        Me.lblLogError.Text = "This result could not" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "be saved in the log"
        Me.lblLogError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblspeech
        '
        Me.lblspeech.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblspeech.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblspeech.Location = New System.Drawing.Point(739, 63)
        Me.lblspeech.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblspeech.Name = "lblspeech"
        Me.lblspeech.Size = New System.Drawing.Size(282, 16)
        Me.lblspeech.TabIndex = 10
        Me.lblspeech.Visible = False
        '
        'lblLogo
        '
        Me.lblLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLogo.Image = My.Resources.Resources.SS_logo
        Me.lblLogo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLogo.Location = New System.Drawing.Point(1067, 597)
        Me.lblLogo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLogo.Name = "lblLogo"
        Me.lblLogo.Size = New System.Drawing.Size(253, 102)
        Me.lblLogo.TabIndex = 11
        '
        'lblAudioText
        '
        Me.lblAudioText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAudioText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAudioText.Location = New System.Drawing.Point(1049, 63)
        Me.lblAudioText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAudioText.Name = "lblAudioText"
        Me.lblAudioText.Size = New System.Drawing.Size(270, 16)
        Me.lblAudioText.TabIndex = 12
        Me.lblAudioText.Visible = False
        '
        'lblHandRadiationMonitorCaption
        '
        Me.lblHandRadiationMonitorCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHandRadiationMonitorCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblHandRadiationMonitorCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandRadiationMonitorCaption.ForeColor = System.Drawing.Color.DimGray
        Me.lblHandRadiationMonitorCaption.Location = New System.Drawing.Point(751, 623)
        Me.lblHandRadiationMonitorCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHandRadiationMonitorCaption.Name = "lblHandRadiationMonitorCaption"
        Me.lblHandRadiationMonitorCaption.Size = New System.Drawing.Size(353, 36)
        Me.lblHandRadiationMonitorCaption.TabIndex = 15
        Me.lblHandRadiationMonitorCaption.Text = "Hand Monitor"
        Me.lblHandRadiationMonitorCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timMenuStrip
        '
        Me.timMenuStrip.Interval = 120000
        '
        'Mainform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1345, 721)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblHandRadiationMonitorCaption)
        Me.Controls.Add(Me.lblAudioText)
        Me.Controls.Add(Me.lblLogo)
        Me.Controls.Add(Me.lblspeech)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlInstrumentValues)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(4000, 3692)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1345, 721)
        Me.Name = "Mainform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hand Radiation Monitor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlInstrumentValues.ResumeLayout(False)
        Me.pnlInstrumentValues.PerformLayout()
        Me.pnlcounting.ResumeLayout(False)
        Me.pnlcounting.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.pnlUserSelect.ResumeLayout(False)
        Me.pnlUserSelect.PerformLayout()
        CType(Me.dgvUsersSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStart.ResumeLayout(False)
        Me.pnlStart.PerformLayout()
        Me.pnlUpdatingBackground.ResumeLayout(False)
        Me.pnlUpdatingBackground.PerformLayout()
        Me.pnlResult.ResumeLayout(False)
        Me.pnlResult.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlLogError.ResumeLayout(False)
        Me.pnlLogError.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents lblCounts As System.Windows.Forms.Label
    Friend WithEvents lblCommsStatus As System.Windows.Forms.Label
    Friend WithEvents pnlInstrumentValues As System.Windows.Forms.Panel
    Friend WithEvents CountIntegrationTimer As System.Windows.Forms.Timer
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ConfigureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnlockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditUsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigureToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblBgrndCaption As System.Windows.Forms.Label
    Friend WithEvents lblBackground As System.Windows.Forms.Label
    Friend WithEvents pnlUserSelect As System.Windows.Forms.Panel
    Friend WithEvents btnUserCancel As System.Windows.Forms.Button
    Friend WithEvents dgvUsersSelect As System.Windows.Forms.DataGridView
    Friend WithEvents pnlcounting As System.Windows.Forms.Panel
    Friend WithEvents TimeProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents btnUserOk As System.Windows.Forms.Button
    Friend WithEvents lblCounting As System.Windows.Forms.Label
    Friend WithEvents pnlResult As System.Windows.Forms.Panel
    Friend WithEvents btnResultOK As System.Windows.Forms.Button
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents pnlStart As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblspeech As System.Windows.Forms.Label
    Friend WithEvents btnCountingCancel As System.Windows.Forms.Button
    Friend WithEvents lblMaxMeasuredRate As System.Windows.Forms.Label
    Friend WithEvents lblAlarmLevel As System.Windows.Forms.Label
    Friend WithEvents timPanelTimer As System.Windows.Forms.Timer
    Friend WithEvents lblLogo As System.Windows.Forms.Label
    Friend WithEvents lblElapsedTime As System.Windows.Forms.Label
    Friend WithEvents lblElapsedTimeCaption As System.Windows.Forms.Label
    Friend WithEvents lblAlarmRateCaption As System.Windows.Forms.Label
    Friend WithEvents lblAvgRateCaption As System.Windows.Forms.Label
    Friend WithEvents lblAudioText As System.Windows.Forms.Label
    Friend WithEvents lblHandRadiationMonitorCaption As System.Windows.Forms.Label
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timMenuStrip As System.Windows.Forms.Timer
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents pnlLogError As System.Windows.Forms.Panel
    Friend WithEvents lblLogError As System.Windows.Forms.Label
    Friend WithEvents btnVoidLastReading As System.Windows.Forms.Button
    Friend WithEvents lblEstablishingCaption As System.Windows.Forms.Label
    Friend WithEvents btnManualBackground As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents lblStartText As System.Windows.Forms.Label
    Friend WithEvents lblBackgroundLastUpdated As System.Windows.Forms.Label
    Friend WithEvents lblBackgroundSecondsRemaining As System.Windows.Forms.Label
    Friend WithEvents lblUpdatingBackground As System.Windows.Forms.Label
    Friend WithEvents pnlUpdatingBackground As System.Windows.Forms.Panel
    Friend WithEvents lblResultUser As System.Windows.Forms.Label
    Friend WithEvents lblResultSequence As System.Windows.Forms.Label
End Class
