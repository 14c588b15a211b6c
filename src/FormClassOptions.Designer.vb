<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormClassOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMaxCommsErrors As System.Windows.Forms.Label
    Friend WithEvents rbDtUncorrected As System.Windows.Forms.RadioButton
    Friend WithEvents pnlComPort As System.Windows.Forms.Panel
    Friend WithEvents PanelFileLocations As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents pbUsersFileBrowse As System.Windows.Forms.Button
    Friend WithEvents tbUsersFile As System.Windows.Forms.TextBox
    Friend WithEvents lblUsersFile As System.Windows.Forms.Label
    Friend WithEvents pbLogFileBrowse As System.Windows.Forms.Button
    Friend WithEvents tbLogFile As System.Windows.Forms.TextBox
    Friend WithEvents lblLogFile As System.Windows.Forms.Label
    Friend WithEvents PanelAdvanced As System.Windows.Forms.Panel
    Friend WithEvents lblConfidenceLevelCaption As System.Windows.Forms.Label
    Friend WithEvents lblSpeechCaption As System.Windows.Forms.Label
    Friend WithEvents PanelGeneral As System.Windows.Forms.Panel
    Friend WithEvents lblSecondsCaption As System.Windows.Forms.Label
    Friend WithEvents lblCountTime As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents neComPort As Global.WindowsApplication1.NumericEdit
    Friend WithEvents rbComPortManual As System.Windows.Forms.RadioButton
    Friend WithEvents rbComPortAuto As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents neMonitorTime As Global.WindowsApplication1.NumericEdit
    Friend WithEvents neConfidenceLevel As Global.WindowsApplication1.NumericEdit
    Friend WithEvents neCommsErrors As Global.WindowsApplication1.NumericEdit
    Friend WithEvents PanelBackground As System.Windows.Forms.Panel
    Friend WithEvents lblBackground As System.Windows.Forms.Label
    Friend WithEvents rbUseManualBackground As System.Windows.Forms.RadioButton
    Friend WithEvents rbUseRollingBackground As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents neTimesBackground As Global.WindowsApplication1.NumericEdit
    Friend WithEvents lblAlarmLevel As System.Windows.Forms.Label
    Friend WithEvents rbUseCps As System.Windows.Forms.RadioButton
    Friend WithEvents neCpsAboveBackground As Global.WindowsApplication1.NumericEdit
    Friend WithEvents lblAlarmlevelCaption As System.Windows.Forms.Label
    Friend WithEvents lblAlarmCpsCaption As System.Windows.Forms.Label
    Friend WithEvents rbUseBackground As System.Windows.Forms.RadioButton
    Friend WithEvents pnlManualBackground As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents neManualBackgroundAveragingSeconds As Global.WindowsApplication1.NumericEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlRollingBackground As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents neRollingBackgroundAveragingSeconds As Global.WindowsApplication1.NumericEdit
    Friend WithEvents lblBackgroundAverage As System.Windows.Forms.Label
    Friend WithEvents lblBackgroundAverageDelay As System.Windows.Forms.Label
    Friend WithEvents neRollingBackgroundAverageDelaySeconds As Global.WindowsApplication1.NumericEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbAlwayaShowManualBackgroundButton As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cbCancelCounting As System.Windows.Forms.CheckBox
    Friend WithEvents cbShowStartButton As System.Windows.Forms.CheckBox
    Friend WithEvents PanelCountSession As System.Windows.Forms.Panel
    Friend WithEvents rbPpeAndLeftAndRightHand As System.Windows.Forms.RadioButton
    Friend WithEvents rbLeftHandAndRightHand As System.Windows.Forms.RadioButton
    Friend WithEvents rbUnitaryCountSession As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents neResultViewingTime As Global.WindowsApplication1.NumericEdit
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents rbDtCorrected As System.Windows.Forms.RadioButton
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("General")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("File Locations")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ratemeter")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Background")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Advanced")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormClassOptions))
        Me._ControlButtonCancel = New System.Windows.Forms.Button()
        Me._ControlButtonOk = New System.Windows.Forms.Button()
        Me.PanelRadhoundComms = New System.Windows.Forms.Panel()
        Me.pnlComPort = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbComPortManual = New System.Windows.Forms.RadioButton()
        Me.rbComPortAuto = New System.Windows.Forms.RadioButton()
        Me.rbDtUncorrected = New System.Windows.Forms.RadioButton()
        Me.rbDtCorrected = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblMaxCommsErrors = New System.Windows.Forms.Label()
        Me.TreeViewOptions = New System.Windows.Forms.TreeView()
        Me.ImageListFolders = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PanelAdvanced = New System.Windows.Forms.Panel()
        Me.PanelCountSession = New System.Windows.Forms.Panel()
        Me.rbPpeAndLeftAndRightHand = New System.Windows.Forms.RadioButton()
        Me.rbLeftHandAndRightHand = New System.Windows.Forms.RadioButton()
        Me.rbUnitaryCountSession = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cbCancelCounting = New System.Windows.Forms.CheckBox()
        Me.cbShowStartButton = New System.Windows.Forms.CheckBox()
        Me.lblConfidenceLevelCaption = New System.Windows.Forms.Label()
        Me.lblSpeechCaption = New System.Windows.Forms.Label()
        Me.PanelBackground = New System.Windows.Forms.Panel()
        Me.pnlRollingBackground = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblBackgroundAverage = New System.Windows.Forms.Label()
        Me.lblBackgroundAverageDelay = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlManualBackground = New System.Windows.Forms.Panel()
        Me.cbAlwayaShowManualBackgroundButton = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbUseManualBackground = New System.Windows.Forms.RadioButton()
        Me.rbUseRollingBackground = New System.Windows.Forms.RadioButton()
        Me.lblBackground = New System.Windows.Forms.Label()
        Me.PanelGeneral = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbUseBackground = New System.Windows.Forms.RadioButton()
        Me.lblAlarmLevel = New System.Windows.Forms.Label()
        Me.rbUseCps = New System.Windows.Forms.RadioButton()
        Me.lblAlarmlevelCaption = New System.Windows.Forms.Label()
        Me.lblAlarmCpsCaption = New System.Windows.Forms.Label()
        Me.lblSecondsCaption = New System.Windows.Forms.Label()
        Me.lblCountTime = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbLocation = New System.Windows.Forms.TextBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.PanelFileLocations = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pbUsersFileBrowse = New System.Windows.Forms.Button()
        Me.tbUsersFile = New System.Windows.Forms.TextBox()
        Me.lblUsersFile = New System.Windows.Forms.Label()
        Me.pbLogFileBrowse = New System.Windows.Forms.Button()
        Me.tbLogFile = New System.Windows.Forms.TextBox()
        Me.lblLogFile = New System.Windows.Forms.Label()
        Me.ImageListBig = New System.Windows.Forms.ImageList(Me.components)
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.neResultViewingTime = New Global.WindowsApplication1.NumericEdit()
        Me.neTimesBackground = New Global.WindowsApplication1.NumericEdit()
        Me.neCpsAboveBackground = New Global.WindowsApplication1.NumericEdit()
        Me.neMonitorTime = New Global.WindowsApplication1.NumericEdit()
        Me.neCommsErrors = New Global.WindowsApplication1.NumericEdit()
        Me.neComPort = New Global.WindowsApplication1.NumericEdit()
        Me.neConfidenceLevel = New Global.WindowsApplication1.NumericEdit()
        Me.neRollingBackgroundAveragingSeconds = New Global.WindowsApplication1.NumericEdit()
        Me.neRollingBackgroundAverageDelaySeconds = New Global.WindowsApplication1.NumericEdit()
        Me.neManualBackgroundAveragingSeconds = New Global.WindowsApplication1.NumericEdit()
        Me.PanelRadhoundComms.SuspendLayout()
        Me.pnlComPort.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelAdvanced.SuspendLayout()
        Me.PanelCountSession.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelBackground.SuspendLayout()
        Me.pnlRollingBackground.SuspendLayout()
        Me.pnlManualBackground.SuspendLayout()
        Me.PanelGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelFileLocations.SuspendLayout()
        Me.SuspendLayout()
        '
        '_ControlButtonCancel
        '
        Me._ControlButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._ControlButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._ControlButtonCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ControlButtonCancel.Location = New System.Drawing.Point(913, 562)
        Me._ControlButtonCancel.Name = "_ControlButtonCancel"
        Me._ControlButtonCancel.Size = New System.Drawing.Size(90, 35)
        Me._ControlButtonCancel.TabIndex = 0
        Me._ControlButtonCancel.Text = "Cancel"
        '
        '_ControlButtonOk
        '
        Me._ControlButtonOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._ControlButtonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._ControlButtonOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ControlButtonOk.Location = New System.Drawing.Point(801, 562)
        Me._ControlButtonOk.Name = "_ControlButtonOk"
        Me._ControlButtonOk.Size = New System.Drawing.Size(90, 35)
        Me._ControlButtonOk.TabIndex = 1
        Me._ControlButtonOk.Text = "OK"
        '
        'PanelRadhoundComms
        '
        Me.PanelRadhoundComms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.PanelRadhoundComms.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.PanelRadhoundComms.Controls.Add(Me.neCommsErrors)
        Me.PanelRadhoundComms.Controls.Add(Me.pnlComPort)
        Me.PanelRadhoundComms.Controls.Add(Me.rbDtUncorrected)
        Me.PanelRadhoundComms.Controls.Add(Me.rbDtCorrected)
        Me.PanelRadhoundComms.Controls.Add(Me.Label15)
        Me.PanelRadhoundComms.Controls.Add(Me.lblMaxCommsErrors)
        Me.PanelRadhoundComms.Location = New System.Drawing.Point(269, 18)
        Me.PanelRadhoundComms.Name = "PanelRadhoundComms"
        Me.PanelRadhoundComms.Size = New System.Drawing.Size(750, 454)
        Me.PanelRadhoundComms.TabIndex = 5
        '
        'pnlComPort
        '
        Me.pnlComPort.BackColor = System.Drawing.Color.Transparent
        Me.pnlComPort.Controls.Add(Me.Label2)
        Me.pnlComPort.Controls.Add(Me.rbComPortManual)
        Me.pnlComPort.Controls.Add(Me.rbComPortAuto)
        Me.pnlComPort.Controls.Add(Me.neComPort)
        Me.pnlComPort.Location = New System.Drawing.Point(34, 110)
        Me.pnlComPort.Name = "pnlComPort"
        Me.pnlComPort.Size = New System.Drawing.Size(660, 102)
        Me.pnlComPort.TabIndex = 34
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 29)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Ratemeter Com Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbComPortManual
        '
        Me.rbComPortManual.AutoSize = True
        Me.rbComPortManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbComPortManual.Location = New System.Drawing.Point(271, 46)
        Me.rbComPortManual.Name = "rbComPortManual"
        Me.rbComPortManual.Size = New System.Drawing.Size(94, 33)
        Me.rbComPortManual.TabIndex = 2
        Me.rbComPortManual.Text = "Fixed"
        Me.rbComPortManual.UseVisualStyleBackColor = True
        '
        'rbComPortAuto
        '
        Me.rbComPortAuto.AutoSize = True
        Me.rbComPortAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbComPortAuto.Location = New System.Drawing.Point(271, 3)
        Me.rbComPortAuto.Name = "rbComPortAuto"
        Me.rbComPortAuto.Size = New System.Drawing.Size(229, 33)
        Me.rbComPortAuto.TabIndex = 1
        Me.rbComPortAuto.Text = "Automatically Find"
        Me.rbComPortAuto.UseVisualStyleBackColor = True
        '
        'rbDtUncorrected
        '
        Me.rbDtUncorrected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbDtUncorrected.AutoSize = True
        Me.rbDtUncorrected.CausesValidation = False
        Me.rbDtUncorrected.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbDtUncorrected.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbDtUncorrected.Location = New System.Drawing.Point(86, 300)
        Me.rbDtUncorrected.Name = "rbDtUncorrected"
        Me.rbDtUncorrected.Size = New System.Drawing.Size(566, 33)
        Me.rbDtUncorrected.TabIndex = 29
        Me.rbDtUncorrected.Text = "Received readings will not be deadtime corrected"
        Me.rbDtUncorrected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbDtUncorrected.UseVisualStyleBackColor = True
        '
        'rbDtCorrected
        '
        Me.rbDtCorrected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbDtCorrected.AutoSize = True
        Me.rbDtCorrected.CausesValidation = False
        Me.rbDtCorrected.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbDtCorrected.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbDtCorrected.Location = New System.Drawing.Point(107, 253)
        Me.rbDtCorrected.Name = "rbDtCorrected"
        Me.rbDtCorrected.Size = New System.Drawing.Size(545, 33)
        Me.rbDtCorrected.TabIndex = 28
        Me.rbDtCorrected.Text = "   Received readings will be deadtime corrected"
        Me.rbDtCorrected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbDtCorrected.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.OldLace
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(750, 27)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "Ratemeter Communications Settings"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMaxCommsErrors
        '
        Me.lblMaxCommsErrors.AutoSize = True
        Me.lblMaxCommsErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxCommsErrors.Location = New System.Drawing.Point(79, 372)
        Me.lblMaxCommsErrors.Name = "lblMaxCommsErrors"
        Me.lblMaxCommsErrors.Size = New System.Drawing.Size(356, 29)
        Me.lblMaxCommsErrors.TabIndex = 26
        Me.lblMaxCommsErrors.Text = "Max Consecutive Comms Errors"
        Me.lblMaxCommsErrors.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMaxCommsErrors.Visible = False
        '
        'TreeViewOptions
        '
        Me.TreeViewOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeViewOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewOptions.HideSelection = False
        Me.TreeViewOptions.HotTracking = True
        Me.TreeViewOptions.ImageIndex = 0
        Me.TreeViewOptions.ImageList = Me.ImageListFolders
        Me.TreeViewOptions.Indent = 23
        Me.TreeViewOptions.ItemHeight = 40
        Me.TreeViewOptions.Location = New System.Drawing.Point(19, 18)
        Me.TreeViewOptions.Name = "TreeViewOptions"
        TreeNode1.Name = ""
        TreeNode1.Text = "General"
        TreeNode2.Name = ""
        TreeNode2.Text = "File Locations"
        TreeNode3.Name = "Ratemeter"
        TreeNode3.Text = "Ratemeter"
        TreeNode4.Name = "Background"
        TreeNode4.Text = "Background"
        TreeNode5.Name = "Advanced"
        TreeNode5.Text = "Advanced"
        Me.TreeViewOptions.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Me.TreeViewOptions.SelectedImageIndex = 1
        Me.TreeViewOptions.Size = New System.Drawing.Size(231, 454)
        Me.TreeViewOptions.TabIndex = 0
        '
        'ImageListFolders
        '
        Me.ImageListFolders.ImageStream = CType(resources.GetObject("ImageListFolders.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListFolders.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListFolders.Images.SetKeyName(0, "")
        Me.ImageListFolders.Images.SetKeyName(1, "")
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.Description = "Folder Selector"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.TreeViewOptions)
        Me.GroupBox1.Controls.Add(Me.PanelGeneral)
        Me.GroupBox1.Controls.Add(Me.PanelRadhoundComms)
        Me.GroupBox1.Controls.Add(Me.PanelFileLocations)
        Me.GroupBox1.Controls.Add(Me.PanelAdvanced)
        Me.GroupBox1.Controls.Add(Me.PanelBackground)
        Me.GroupBox1.Location = New System.Drawing.Point(-10, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1040, 487)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        'PanelAdvanced
        '
        Me.PanelAdvanced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.PanelAdvanced.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.PanelAdvanced.Controls.Add(Me.PanelCountSession)
        Me.PanelAdvanced.Controls.Add(Me.Panel2)
        Me.PanelAdvanced.Controls.Add(Me.neConfidenceLevel)
        Me.PanelAdvanced.Controls.Add(Me.lblConfidenceLevelCaption)
        Me.PanelAdvanced.Controls.Add(Me.lblSpeechCaption)
        Me.PanelAdvanced.Location = New System.Drawing.Point(269, 18)
        Me.PanelAdvanced.Name = "PanelAdvanced"
        Me.PanelAdvanced.Size = New System.Drawing.Size(750, 454)
        Me.PanelAdvanced.TabIndex = 47
        '
        'PanelCountSession
        '
        Me.PanelCountSession.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCountSession.Controls.Add(Me.rbPpeAndLeftAndRightHand)
        Me.PanelCountSession.Controls.Add(Me.rbLeftHandAndRightHand)
        Me.PanelCountSession.Controls.Add(Me.rbUnitaryCountSession)
        Me.PanelCountSession.Location = New System.Drawing.Point(84, 206)
        Me.PanelCountSession.Name = "PanelCountSession"
        Me.PanelCountSession.Size = New System.Drawing.Size(560, 153)
        Me.PanelCountSession.TabIndex = 55
        '
        'rbPpeAndLeftAndRightHand
        '
        Me.rbPpeAndLeftAndRightHand.AutoSize = True
        Me.rbPpeAndLeftAndRightHand.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPpeAndLeftAndRightHand.Location = New System.Drawing.Point(10, 98)
        Me.rbPpeAndLeftAndRightHand.Name = "rbPpeAndLeftAndRightHand"
        Me.rbPpeAndLeftAndRightHand.Size = New System.Drawing.Size(327, 33)
        Me.rbPpeAndLeftAndRightHand.TabIndex = 2
        Me.rbPpeAndLeftAndRightHand.TabStop = True
        Me.rbPpeAndLeftAndRightHand.Text = "PPE, Left Hand, Right Hand"
        Me.rbPpeAndLeftAndRightHand.UseVisualStyleBackColor = True
        '
        'rbLeftHandAndRightHand
        '
        Me.rbLeftHandAndRightHand.AutoSize = True
        Me.rbLeftHandAndRightHand.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbLeftHandAndRightHand.Location = New System.Drawing.Point(10, 58)
        Me.rbLeftHandAndRightHand.Name = "rbLeftHandAndRightHand"
        Me.rbLeftHandAndRightHand.Size = New System.Drawing.Size(267, 33)
        Me.rbLeftHandAndRightHand.TabIndex = 1
        Me.rbLeftHandAndRightHand.TabStop = True
        Me.rbLeftHandAndRightHand.Text = "Left Hand, Right Hand"
        Me.rbLeftHandAndRightHand.UseVisualStyleBackColor = True
        '
        'rbUnitaryCountSession
        '
        Me.rbUnitaryCountSession.AutoSize = True
        Me.rbUnitaryCountSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUnitaryCountSession.Location = New System.Drawing.Point(10, 18)
        Me.rbUnitaryCountSession.Name = "rbUnitaryCountSession"
        Me.rbUnitaryCountSession.Size = New System.Drawing.Size(265, 33)
        Me.rbUnitaryCountSession.TabIndex = 0
        Me.rbUnitaryCountSession.TabStop = True
        Me.rbUnitaryCountSession.Text = "Single Count Session"
        Me.rbUnitaryCountSession.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.cbCancelCounting)
        Me.Panel2.Controls.Add(Me.cbShowStartButton)
        Me.Panel2.Location = New System.Drawing.Point(84, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(560, 141)
        Me.Panel2.TabIndex = 54
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = My.MySettings.Default.CanVoidLastLogEntry
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CanVoidLastLogEntry", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(8, 92)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(489, 33)
        Me.CheckBox1.TabIndex = 54
        Me.CheckBox1.Text = "Cancel monitor button marks log entry void"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'cbCancelCounting
        '
        Me.cbCancelCounting.AutoSize = True
        Me.cbCancelCounting.Checked = My.MySettings.Default.ShowCancelCountingButton
        Me.cbCancelCounting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbCancelCounting.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ShowCancelCountingButton", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cbCancelCounting.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCancelCounting.Location = New System.Drawing.Point(8, 51)
        Me.cbCancelCounting.Name = "cbCancelCounting"
        Me.cbCancelCounting.Size = New System.Drawing.Size(502, 33)
        Me.cbCancelCounting.TabIndex = 53
        Me.cbCancelCounting.Text = "Show cancel monitor button during counting"
        Me.cbCancelCounting.UseVisualStyleBackColor = True
        '
        'cbShowStartButton
        '
        Me.cbShowStartButton.AutoSize = True
        Me.cbShowStartButton.Checked = My.MySettings.Default.ShowStartButton
        Me.cbShowStartButton.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowStartButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ShowStartButton", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cbShowStartButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbShowStartButton.Location = New System.Drawing.Point(8, 10)
        Me.cbShowStartButton.Name = "cbShowStartButton"
        Me.cbShowStartButton.Size = New System.Drawing.Size(219, 33)
        Me.cbShowStartButton.TabIndex = 52
        Me.cbShowStartButton.Text = "Show start button"
        Me.cbShowStartButton.UseVisualStyleBackColor = True
        '
        'lblConfidenceLevelCaption
        '
        Me.lblConfidenceLevelCaption.AutoSize = True
        Me.lblConfidenceLevelCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfidenceLevelCaption.Location = New System.Drawing.Point(81, 385)
        Me.lblConfidenceLevelCaption.Name = "lblConfidenceLevelCaption"
        Me.lblConfidenceLevelCaption.Size = New System.Drawing.Size(335, 29)
        Me.lblConfidenceLevelCaption.TabIndex = 1
        Me.lblConfidenceLevelCaption.Text = "Recognition Confidence Level"
        '
        'lblSpeechCaption
        '
        Me.lblSpeechCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSpeechCaption.BackColor = System.Drawing.Color.OldLace
        Me.lblSpeechCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeechCaption.Location = New System.Drawing.Point(0, 0)
        Me.lblSpeechCaption.Name = "lblSpeechCaption"
        Me.lblSpeechCaption.Size = New System.Drawing.Size(750, 27)
        Me.lblSpeechCaption.TabIndex = 0
        Me.lblSpeechCaption.Text = "Advanced Options"
        Me.lblSpeechCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelBackground
        '
        Me.PanelBackground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.PanelBackground.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.PanelBackground.Controls.Add(Me.pnlRollingBackground)
        Me.PanelBackground.Controls.Add(Me.pnlManualBackground)
        Me.PanelBackground.Controls.Add(Me.rbUseManualBackground)
        Me.PanelBackground.Controls.Add(Me.rbUseRollingBackground)
        Me.PanelBackground.Controls.Add(Me.lblBackground)
        Me.PanelBackground.Location = New System.Drawing.Point(269, 18)
        Me.PanelBackground.Name = "PanelBackground"
        Me.PanelBackground.Size = New System.Drawing.Size(750, 454)
        Me.PanelBackground.TabIndex = 48
        '
        'pnlRollingBackground
        '
        Me.pnlRollingBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRollingBackground.Controls.Add(Me.Label5)
        Me.pnlRollingBackground.Controls.Add(Me.neRollingBackgroundAveragingSeconds)
        Me.pnlRollingBackground.Controls.Add(Me.lblBackgroundAverage)
        Me.pnlRollingBackground.Controls.Add(Me.lblBackgroundAverageDelay)
        Me.pnlRollingBackground.Controls.Add(Me.neRollingBackgroundAverageDelaySeconds)
        Me.pnlRollingBackground.Controls.Add(Me.Label4)
        Me.pnlRollingBackground.Enabled = False
        Me.pnlRollingBackground.Location = New System.Drawing.Point(84, 97)
        Me.pnlRollingBackground.Name = "pnlRollingBackground"
        Me.pnlRollingBackground.Size = New System.Drawing.Size(610, 115)
        Me.pnlRollingBackground.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(491, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 29)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "seconds"
        '
        'lblBackgroundAverage
        '
        Me.lblBackgroundAverage.AutoSize = True
        Me.lblBackgroundAverage.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundAverage.Location = New System.Drawing.Point(29, 18)
        Me.lblBackgroundAverage.Name = "lblBackgroundAverage"
        Me.lblBackgroundAverage.Size = New System.Drawing.Size(183, 29)
        Me.lblBackgroundAverage.TabIndex = 17
        Me.lblBackgroundAverage.Text = "Averaging Time"
        '
        'lblBackgroundAverageDelay
        '
        Me.lblBackgroundAverageDelay.AutoSize = True
        Me.lblBackgroundAverageDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundAverageDelay.Location = New System.Drawing.Point(35, 76)
        Me.lblBackgroundAverageDelay.Name = "lblBackgroundAverageDelay"
        Me.lblBackgroundAverageDelay.Size = New System.Drawing.Size(169, 29)
        Me.lblBackgroundAverageDelay.TabIndex = 16
        Me.lblBackgroundAverageDelay.Text = "Average Delay"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(489, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 29)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "seconds"
        '
        'pnlManualBackground
        '
        Me.pnlManualBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlManualBackground.Controls.Add(Me.cbAlwayaShowManualBackgroundButton)
        Me.pnlManualBackground.Controls.Add(Me.Label1)
        Me.pnlManualBackground.Controls.Add(Me.neManualBackgroundAveragingSeconds)
        Me.pnlManualBackground.Controls.Add(Me.Label3)
        Me.pnlManualBackground.Enabled = False
        Me.pnlManualBackground.Location = New System.Drawing.Point(84, 294)
        Me.pnlManualBackground.Name = "pnlManualBackground"
        Me.pnlManualBackground.Size = New System.Drawing.Size(610, 116)
        Me.pnlManualBackground.TabIndex = 15
        '
        'cbAlwayaShowManualBackgroundButton
        '
        Me.cbAlwayaShowManualBackgroundButton.AutoSize = True
        Me.cbAlwayaShowManualBackgroundButton.Checked = My.MySettings.Default.AlwaysShowManualBackgroundButton
        Me.cbAlwayaShowManualBackgroundButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "AlwaysShowManualBackgroundButton", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cbAlwayaShowManualBackgroundButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAlwayaShowManualBackgroundButton.Location = New System.Drawing.Point(46, 66)
        Me.cbAlwayaShowManualBackgroundButton.Name = "cbAlwayaShowManualBackgroundButton"
        Me.cbAlwayaShowManualBackgroundButton.Size = New System.Drawing.Size(519, 33)
        Me.cbAlwayaShowManualBackgroundButton.TabIndex = 16
        Me.cbAlwayaShowManualBackgroundButton.Text = " Always show manual background start button"
        Me.cbAlwayaShowManualBackgroundButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(41, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 29)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Averaging Time"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(491, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 29)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "seconds"
        '
        'rbUseManualBackground
        '
        Me.rbUseManualBackground.AutoSize = True
        Me.rbUseManualBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUseManualBackground.Location = New System.Drawing.Point(31, 255)
        Me.rbUseManualBackground.Name = "rbUseManualBackground"
        Me.rbUseManualBackground.Size = New System.Drawing.Size(247, 33)
        Me.rbUseManualBackground.TabIndex = 9
        Me.rbUseManualBackground.TabStop = True
        Me.rbUseManualBackground.Text = "Manual Background"
        Me.rbUseManualBackground.UseVisualStyleBackColor = True
        '
        'rbUseRollingBackground
        '
        Me.rbUseRollingBackground.AutoSize = True
        Me.rbUseRollingBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUseRollingBackground.Location = New System.Drawing.Point(31, 50)
        Me.rbUseRollingBackground.Name = "rbUseRollingBackground"
        Me.rbUseRollingBackground.Size = New System.Drawing.Size(245, 33)
        Me.rbUseRollingBackground.TabIndex = 8
        Me.rbUseRollingBackground.TabStop = True
        Me.rbUseRollingBackground.Text = "Rolling Background"
        Me.rbUseRollingBackground.UseVisualStyleBackColor = True
        '
        'lblBackground
        '
        Me.lblBackground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackground.BackColor = System.Drawing.Color.OldLace
        Me.lblBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackground.Location = New System.Drawing.Point(0, 0)
        Me.lblBackground.Name = "lblBackground"
        Me.lblBackground.Size = New System.Drawing.Size(750, 27)
        Me.lblBackground.TabIndex = 0
        Me.lblBackground.Text = "Background Options"
        Me.lblBackground.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelGeneral
        '
        Me.PanelGeneral.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.PanelGeneral.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.PanelGeneral.Controls.Add(Me.Label8)
        Me.PanelGeneral.Controls.Add(Me.Label7)
        Me.PanelGeneral.Controls.Add(Me.neResultViewingTime)
        Me.PanelGeneral.Controls.Add(Me.Panel1)
        Me.PanelGeneral.Controls.Add(Me.neMonitorTime)
        Me.PanelGeneral.Controls.Add(Me.lblSecondsCaption)
        Me.PanelGeneral.Controls.Add(Me.lblCountTime)
        Me.PanelGeneral.Controls.Add(Me.Label16)
        Me.PanelGeneral.Controls.Add(Me.tbLocation)
        Me.PanelGeneral.Controls.Add(Me.lblLocation)
        Me.PanelGeneral.Location = New System.Drawing.Point(269, 18)
        Me.PanelGeneral.Name = "PanelGeneral"
        Me.PanelGeneral.Size = New System.Drawing.Size(750, 454)
        Me.PanelGeneral.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(458, 224)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 29)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "seconds"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(26, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(202, 29)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "View Result Time"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rbUseBackground)
        Me.Panel1.Controls.Add(Me.neTimesBackground)
        Me.Panel1.Controls.Add(Me.lblAlarmLevel)
        Me.Panel1.Controls.Add(Me.rbUseCps)
        Me.Panel1.Controls.Add(Me.neCpsAboveBackground)
        Me.Panel1.Controls.Add(Me.lblAlarmlevelCaption)
        Me.Panel1.Controls.Add(Me.lblAlarmCpsCaption)
        Me.Panel1.Location = New System.Drawing.Point(24, 303)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(660, 109)
        Me.Panel1.TabIndex = 50
        '
        'rbUseBackground
        '
        Me.rbUseBackground.AutoSize = True
        Me.rbUseBackground.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbUseBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUseBackground.Location = New System.Drawing.Point(155, 20)
        Me.rbUseBackground.Name = "rbUseBackground"
        Me.rbUseBackground.Size = New System.Drawing.Size(17, 16)
        Me.rbUseBackground.TabIndex = 54
        Me.rbUseBackground.TabStop = True
        Me.rbUseBackground.UseVisualStyleBackColor = True
        '
        'lblAlarmLevel
        '
        Me.lblAlarmLevel.AutoSize = True
        Me.lblAlarmLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmLevel.Location = New System.Drawing.Point(12, 38)
        Me.lblAlarmLevel.Name = "lblAlarmLevel"
        Me.lblAlarmLevel.Size = New System.Drawing.Size(132, 29)
        Me.lblAlarmLevel.TabIndex = 52
        Me.lblAlarmLevel.Text = "Alarm level"
        '
        'rbUseCps
        '
        Me.rbUseCps.AutoSize = True
        Me.rbUseCps.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbUseCps.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUseCps.Location = New System.Drawing.Point(155, 73)
        Me.rbUseCps.Name = "rbUseCps"
        Me.rbUseCps.Size = New System.Drawing.Size(17, 16)
        Me.rbUseCps.TabIndex = 51
        Me.rbUseCps.TabStop = True
        Me.rbUseCps.UseVisualStyleBackColor = True
        '
        'lblAlarmlevelCaption
        '
        Me.lblAlarmlevelCaption.AutoSize = True
        Me.lblAlarmlevelCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmlevelCaption.ForeColor = System.Drawing.Color.DimGray
        Me.lblAlarmlevelCaption.Location = New System.Drawing.Point(432, 10)
        Me.lblAlarmlevelCaption.Name = "lblAlarmlevelCaption"
        Me.lblAlarmlevelCaption.Size = New System.Drawing.Size(157, 29)
        Me.lblAlarmlevelCaption.TabIndex = 46
        Me.lblAlarmlevelCaption.Text = "x background"
        Me.lblAlarmlevelCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAlarmCpsCaption
        '
        Me.lblAlarmCpsCaption.AutoSize = True
        Me.lblAlarmCpsCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmCpsCaption.Location = New System.Drawing.Point(432, 67)
        Me.lblAlarmCpsCaption.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblAlarmCpsCaption.Name = "lblAlarmCpsCaption"
        Me.lblAlarmCpsCaption.Size = New System.Drawing.Size(262, 29)
        Me.lblAlarmCpsCaption.TabIndex = 45
        Me.lblAlarmCpsCaption.Text = "cps  above background"
        '
        'lblSecondsCaption
        '
        Me.lblSecondsCaption.AutoSize = True
        Me.lblSecondsCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecondsCaption.Location = New System.Drawing.Point(458, 151)
        Me.lblSecondsCaption.Name = "lblSecondsCaption"
        Me.lblSecondsCaption.Size = New System.Drawing.Size(104, 29)
        Me.lblSecondsCaption.TabIndex = 42
        Me.lblSecondsCaption.Text = "seconds"
        Me.lblSecondsCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCountTime
        '
        Me.lblCountTime.AutoSize = True
        Me.lblCountTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountTime.Location = New System.Drawing.Point(79, 151)
        Me.lblCountTime.Name = "lblCountTime"
        Me.lblCountTime.Size = New System.Drawing.Size(150, 29)
        Me.lblCountTime.TabIndex = 38
        Me.lblCountTime.Text = "MonitorTime"
        Me.lblCountTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.OldLace
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(750, 27)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "General Options"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbLocation
        '
        Me.tbLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbLocation.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "Location", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbLocation.Location = New System.Drawing.Point(230, 68)
        Me.tbLocation.Name = "tbLocation"
        Me.tbLocation.Size = New System.Drawing.Size(370, 34)
        Me.tbLocation.TabIndex = 0
        Me.tbLocation.Text = My.MySettings.Default.Location
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(121, 69)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(104, 29)
        Me.lblLocation.TabIndex = 0
        Me.lblLocation.Text = "Location"
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelFileLocations
        '
        Me.PanelFileLocations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.PanelFileLocations.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.PanelFileLocations.Controls.Add(Me.Label19)
        Me.PanelFileLocations.Controls.Add(Me.pbUsersFileBrowse)
        Me.PanelFileLocations.Controls.Add(Me.tbUsersFile)
        Me.PanelFileLocations.Controls.Add(Me.lblUsersFile)
        Me.PanelFileLocations.Controls.Add(Me.pbLogFileBrowse)
        Me.PanelFileLocations.Controls.Add(Me.tbLogFile)
        Me.PanelFileLocations.Controls.Add(Me.lblLogFile)
        Me.PanelFileLocations.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelFileLocations.Location = New System.Drawing.Point(269, 18)
        Me.PanelFileLocations.Name = "PanelFileLocations"
        Me.PanelFileLocations.Size = New System.Drawing.Size(750, 454)
        Me.PanelFileLocations.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.BackColor = System.Drawing.Color.OldLace
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(0, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(750, 27)
        Me.Label19.TabIndex = 25
        Me.Label19.Text = "File Locations"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbUsersFileBrowse
        '
        Me.pbUsersFileBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbUsersFileBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.pbUsersFileBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbUsersFileBrowse.Location = New System.Drawing.Point(646, 190)
        Me.pbUsersFileBrowse.Name = "pbUsersFileBrowse"
        Me.pbUsersFileBrowse.Size = New System.Drawing.Size(90, 35)
        Me.pbUsersFileBrowse.TabIndex = 3
        Me.pbUsersFileBrowse.Text = "Browse"
        Me.pbUsersFileBrowse.UseVisualStyleBackColor = False
        '
        'tbUsersFile
        '
        Me.tbUsersFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbUsersFile.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "UsersFileLocation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbUsersFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbUsersFile.Location = New System.Drawing.Point(124, 192)
        Me.tbUsersFile.Name = "tbUsersFile"
        Me.tbUsersFile.ReadOnly = True
        Me.tbUsersFile.Size = New System.Drawing.Size(493, 34)
        Me.tbUsersFile.TabIndex = 2
        Me.tbUsersFile.TabStop = False
        Me.tbUsersFile.Text = My.MySettings.Default.UsersFileLocation
        '
        'lblUsersFile
        '
        Me.lblUsersFile.AutoSize = True
        Me.lblUsersFile.BackColor = System.Drawing.Color.Transparent
        Me.lblUsersFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsersFile.Location = New System.Drawing.Point(10, 192)
        Me.lblUsersFile.Name = "lblUsersFile"
        Me.lblUsersFile.Size = New System.Drawing.Size(123, 29)
        Me.lblUsersFile.TabIndex = 12
        Me.lblUsersFile.Text = "Users File"
        '
        'pbLogFileBrowse
        '
        Me.pbLogFileBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbLogFileBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.pbLogFileBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbLogFileBrowse.Location = New System.Drawing.Point(646, 120)
        Me.pbLogFileBrowse.Name = "pbLogFileBrowse"
        Me.pbLogFileBrowse.Size = New System.Drawing.Size(90, 35)
        Me.pbLogFileBrowse.TabIndex = 1
        Me.pbLogFileBrowse.Text = "Browse"
        Me.pbLogFileBrowse.UseVisualStyleBackColor = False
        '
        'tbLogFile
        '
        Me.tbLogFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbLogFile.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "LogFileLocation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbLogFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbLogFile.Location = New System.Drawing.Point(124, 121)
        Me.tbLogFile.Name = "tbLogFile"
        Me.tbLogFile.ReadOnly = True
        Me.tbLogFile.Size = New System.Drawing.Size(493, 34)
        Me.tbLogFile.TabIndex = 0
        Me.tbLogFile.TabStop = False
        Me.tbLogFile.Text = My.MySettings.Default.LogFileLocation
        '
        'lblLogFile
        '
        Me.lblLogFile.AutoSize = True
        Me.lblLogFile.BackColor = System.Drawing.Color.Transparent
        Me.lblLogFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogFile.Location = New System.Drawing.Point(13, 122)
        Me.lblLogFile.Name = "lblLogFile"
        Me.lblLogFile.Size = New System.Drawing.Size(101, 29)
        Me.lblLogFile.TabIndex = 0
        Me.lblLogFile.Text = "Log File"
        '
        'ImageListBig
        '
        Me.ImageListBig.ImageStream = CType(resources.GetObject("ImageListBig.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBig.TransparentColor = System.Drawing.Color.White
        Me.ImageListBig.Images.SetKeyName(0, "")
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(918, 27)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "System Configuration"
        '
        'Label25
        '
        Me.Label25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(55, 37)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(872, 28)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Select a category from the list on the left to display grouped options."
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.ImageIndex = 0
        Me.Label6.ImageList = Me.ImageListBig
        Me.Label6.Location = New System.Drawing.Point(10, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(995, 74)
        Me.Label6.TabIndex = 15
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'neResultViewingTime
        '
        Me.neResultViewingTime.DecimalPlaces = 0
        Me.neResultViewingTime.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neResultViewingTime.Location = New System.Drawing.Point(230, 219)
        Me.neResultViewingTime.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.neResultViewingTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neResultViewingTime.Name = "neResultViewingTime"
        Me.neResultViewingTime.Size = New System.Drawing.Size(222, 41)
        Me.neResultViewingTime.TabIndex = 51
        Me.neResultViewingTime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'neTimesBackground
        '
        Me.neTimesBackground.DecimalPlaces = 1
        Me.neTimesBackground.Enabled = False
        Me.neTimesBackground.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.neTimesBackground.Location = New System.Drawing.Point(203, 8)
        Me.neTimesBackground.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.neTimesBackground.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neTimesBackground.Name = "neTimesBackground"
        Me.neTimesBackground.Size = New System.Drawing.Size(222, 40)
        Me.neTimesBackground.TabIndex = 53
        Me.neTimesBackground.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'neCpsAboveBackground
        '
        Me.neCpsAboveBackground.DecimalPlaces = 0
        Me.neCpsAboveBackground.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neCpsAboveBackground.Location = New System.Drawing.Point(203, 60)
        Me.neCpsAboveBackground.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.neCpsAboveBackground.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.neCpsAboveBackground.Name = "neCpsAboveBackground"
        Me.neCpsAboveBackground.Size = New System.Drawing.Size(222, 40)
        Me.neCpsAboveBackground.TabIndex = 50
        Me.neCpsAboveBackground.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'neMonitorTime
        '
        Me.neMonitorTime.DecimalPlaces = 0
        Me.neMonitorTime.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neMonitorTime.Location = New System.Drawing.Point(230, 149)
        Me.neMonitorTime.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.neMonitorTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neMonitorTime.Name = "neMonitorTime"
        Me.neMonitorTime.Size = New System.Drawing.Size(221, 40)
        Me.neMonitorTime.TabIndex = 47
        Me.neMonitorTime.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'neCommsErrors
        '
        Me.neCommsErrors.DecimalPlaces = 0
        Me.neCommsErrors.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neCommsErrors.Location = New System.Drawing.Point(451, 359)
        Me.neCommsErrors.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.neCommsErrors.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.neCommsErrors.Name = "neCommsErrors"
        Me.neCommsErrors.Size = New System.Drawing.Size(222, 40)
        Me.neCommsErrors.TabIndex = 35
        Me.neCommsErrors.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.neCommsErrors.Visible = False
        '
        'neComPort
        '
        Me.neComPort.DecimalPlaces = 0
        Me.neComPort.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neComPort.Location = New System.Drawing.Point(383, 43)
        Me.neComPort.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.neComPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neComPort.Name = "neComPort"
        Me.neComPort.Size = New System.Drawing.Size(221, 46)
        Me.neComPort.TabIndex = 0
        Me.neComPort.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'neConfidenceLevel
        '
        Me.neConfidenceLevel.DecimalPlaces = 2
        Me.neConfidenceLevel.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.neConfidenceLevel.Location = New System.Drawing.Point(423, 382)
        Me.neConfidenceLevel.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neConfidenceLevel.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.neConfidenceLevel.Name = "neConfidenceLevel"
        Me.neConfidenceLevel.Size = New System.Drawing.Size(221, 40)
        Me.neConfidenceLevel.TabIndex = 3
        Me.neConfidenceLevel.Value = New Decimal(New Integer() {8, 0, 0, 65536})
        '
        'neRollingBackgroundAveragingSeconds
        '
        Me.neRollingBackgroundAveragingSeconds.DecimalPlaces = 0
        Me.neRollingBackgroundAveragingSeconds.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neRollingBackgroundAveragingSeconds.Location = New System.Drawing.Point(238, 12)
        Me.neRollingBackgroundAveragingSeconds.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.neRollingBackgroundAveragingSeconds.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neRollingBackgroundAveragingSeconds.Name = "neRollingBackgroundAveragingSeconds"
        Me.neRollingBackgroundAveragingSeconds.Size = New System.Drawing.Size(222, 40)
        Me.neRollingBackgroundAveragingSeconds.TabIndex = 18
        Me.neRollingBackgroundAveragingSeconds.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'neRollingBackgroundAverageDelaySeconds
        '
        Me.neRollingBackgroundAverageDelaySeconds.DecimalPlaces = 0
        Me.neRollingBackgroundAverageDelaySeconds.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neRollingBackgroundAverageDelaySeconds.Location = New System.Drawing.Point(238, 65)
        Me.neRollingBackgroundAverageDelaySeconds.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.neRollingBackgroundAverageDelaySeconds.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.neRollingBackgroundAverageDelaySeconds.Name = "neRollingBackgroundAverageDelaySeconds"
        Me.neRollingBackgroundAverageDelaySeconds.Size = New System.Drawing.Size(222, 40)
        Me.neRollingBackgroundAverageDelaySeconds.TabIndex = 15
        Me.neRollingBackgroundAverageDelaySeconds.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'neManualBackgroundAveragingSeconds
        '
        Me.neManualBackgroundAveragingSeconds.DecimalPlaces = 0
        Me.neManualBackgroundAveragingSeconds.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neManualBackgroundAveragingSeconds.Location = New System.Drawing.Point(251, 10)
        Me.neManualBackgroundAveragingSeconds.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.neManualBackgroundAveragingSeconds.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.neManualBackgroundAveragingSeconds.Name = "neManualBackgroundAveragingSeconds"
        Me.neManualBackgroundAveragingSeconds.Size = New System.Drawing.Size(222, 41)
        Me.neManualBackgroundAveragingSeconds.TabIndex = 14
        Me.neManualBackgroundAveragingSeconds.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'FormClassOptions
        '
        Me.AcceptButton = Me._ControlButtonOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.CancelButton = Me._ControlButtonCancel
        Me.ClientSize = New System.Drawing.Size(1018, 610)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me._ControlButtonOk)
        Me.Controls.Add(Me._ControlButtonCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormClassOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configure"
        Me.TopMost = True
        Me.PanelRadhoundComms.ResumeLayout(False)
        Me.PanelRadhoundComms.PerformLayout()
        Me.pnlComPort.ResumeLayout(False)
        Me.pnlComPort.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.PanelAdvanced.ResumeLayout(False)
        Me.PanelAdvanced.PerformLayout()
        Me.PanelCountSession.ResumeLayout(False)
        Me.PanelCountSession.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelBackground.ResumeLayout(False)
        Me.PanelBackground.PerformLayout()
        Me.pnlRollingBackground.ResumeLayout(False)
        Me.pnlRollingBackground.PerformLayout()
        Me.pnlManualBackground.ResumeLayout(False)
        Me.pnlManualBackground.PerformLayout()
        Me.PanelGeneral.ResumeLayout(False)
        Me.PanelGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelFileLocations.ResumeLayout(False)
        Me.PanelFileLocations.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeViewOptions As System.Windows.Forms.TreeView
    Friend WithEvents _ControlButtonCancel As System.Windows.Forms.Button
    Friend WithEvents _ControlButtonOk As System.Windows.Forms.Button
    Friend WithEvents PanelRadhoundComms As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ImageListBig As System.Windows.Forms.ImageList
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ImageListFolders As System.Windows.Forms.ImageList
End Class
