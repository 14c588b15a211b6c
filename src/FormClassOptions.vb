''' <summary>
''' An options dialog that copies stored application settings into its controls on Load and writes
''' them back when OK is pressed. It shows one panel at a time, chosen by the selected tree node.
''' When it is built with the main window, OK also passes the COM port and, if the rolling
''' background settings changed, new averaging values on to that window. OK compares the stored
''' settings with the controls before overwriting them, so that order matters. Cancel reloads and
''' re-saves the stored settings, which throws away any in-memory changes.
''' </summary>
Public Class FormClassOptions

    Private myParent As System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the same object as myParent, typed as Mainform so the OK handler can reach
    ''' state_radhound and Backgnd. The constructor's assignment requires the passed form to really
    ''' be a Mainform.
    ''' </summary>
    Private mainWindow As Mainform

    ''' <summary>
    ''' Use this constructor when OK must pass changes on to the main window, because it is the only
    ''' one that sets myParent and mainWindow.
    ''' </summary>
    Public Sub New(ByVal myForm As System.Windows.Forms.Form)
        myParent = myForm
        mainWindow = myParent
        InitializeComponent()
    End Sub

    ' This new has to be here in case VB automatically creates a new blank one. 
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub FormClassOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim myNodes As TreeNodeCollection
        Dim myNode As TreeNode

        ' Set general to active
        myNodes = TreeViewOptions.Nodes
        ' The first node is selected before treeUpdate runs, because treeUpdate reads
        ' SelectedNode.FullPath and would fail on a form with no selected node.
        myNode = myNodes.Item(0)
        TreeViewOptions.SelectedNode = myNode

        ' Show correct data on tabs
        Call treeUpdate()

        'Com Port Settings
        If My.Settings.FindComPort Then
            ' Each pair of radio buttons is set from one Boolean setting. Checking one button
            ' unchecks its partner, and this may raise the CheckedChanged handlers below, which
            ' enable or disable the matching editors.
            rbComPortAuto.Checked = True
        Else
            rbComPortManual.Checked = True
        End If

        If My.Settings.UseDeadtimeCorrected Then
            rbDtCorrected.Checked = True
        Else
            rbDtUncorrected.Checked = True
        End If

        If My.Settings.UseCpsAboveBackgroundAlarm Then
            rbUseCps.Checked = True
        Else
            rbUseBackground.Checked = True
        End If

        ' Set background options
        If My.Settings.UseRollingBackground Then
            rbUseRollingBackground.Checked = True
        Else
            rbUseManualBackground.Checked = True
        End If

        ' General
        neMonitorTime.Value = My.Settings.IntegrationPeriod
        neResultViewingTime.Value = My.Settings.ResultViewingTime
        neTimesBackground.Value = My.Settings.AlarmFactor
        neCpsAboveBackground.Value = My.Settings.CpsAboveBackgroundAlarmLevel

        neComPort.Value = My.Settings.ComPort
        neConfidenceLevel.Value = My.Settings.GeneralConfidenceLevel

        neManualBackgroundAveragingSeconds.Value = My.Settings.ManualBackgroundAverageTime
        neRollingBackgroundAveragingSeconds.Value = My.Settings.RollingBackgroundAverageTime
        ' These three values are the ones BackgroundSettingsChanged later compares against,
        ' together with the rolling/manual choice.
        neRollingBackgroundAverageDelaySeconds.Value = My.Settings.RollingBackgroundDelay

        ' Any value other than LHRH or PPELHRH selects single session, which the OK handler saves
        ' as Unitary.
        If My.Settings.CountSequence = Mainform.eCountSequence.LHRH Then
            rbLeftHandAndRightHand.Checked = True
        ElseIf My.Settings.CountSequence = Mainform.eCountSequence.PPELHRH Then
            rbPpeAndLeftAndRightHand.Checked = True
        Else
            rbUnitaryCountSession.Checked = True
        End If

    End Sub ' End form load


    ''' <summary>
    ''' Shows only the panel whose name matches the selected node's full path. The node texts must
    ''' match these strings exactly. A child node's path includes its parent and a separator, so it
    ''' matches nothing and leaves the panels as they were.
    ''' </summary>
    Private Sub treeUpdate()

        Dim myNode As TreeNode
        Dim nodePath As String
        myNode = TreeViewOptions.SelectedNode
        nodePath = myNode.FullPath

        If nodePath = "General" Then
            PanelGeneral.Visible = True
            PanelFileLocations.Visible = False
            PanelRadhoundComms.Visible = False
            PanelAdvanced.Visible = False
            PanelBackground.Visible = False
        ElseIf nodePath = "File Locations" Then
            PanelGeneral.Visible = False
            PanelFileLocations.Visible = True
            PanelRadhoundComms.Visible = False
            PanelAdvanced.Visible = False
            PanelBackground.Visible = False
        ElseIf nodePath = "Ratemeter" Then
            PanelGeneral.Visible = False
            PanelFileLocations.Visible = False
            PanelRadhoundComms.Visible = True
            PanelAdvanced.Visible = False
            PanelBackground.Visible = False
        ElseIf nodePath = "Advanced" Then
            PanelGeneral.Visible = False
            PanelFileLocations.Visible = False
            PanelRadhoundComms.Visible = False
            PanelAdvanced.Visible = True
            PanelBackground.Visible = False
        ElseIf nodePath = "Background" Then
            PanelGeneral.Visible = False
            PanelFileLocations.Visible = False
            PanelRadhoundComms.Visible = False
            PanelAdvanced.Visible = False
            PanelBackground.Visible = True
        End If

    End Sub ' treeupdate

    ''' <summary>
    ''' AfterSelect is raised after SelectedNode has changed, so treeUpdate sees the newly chosen
    ''' node.
    ''' </summary>
    Private Sub TreeViewOptions_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewOptions.AfterSelect
        Call treeUpdate()
    End Sub

    Private Sub pbLogFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogFileBrowse.Click

        Dim ReturnValue As DialogResult
        ' Both browse buttons share one dialog, so each sets its own description before showing
        ' it.
        FolderBrowserDialog.Description = "Select the folder where the log file is or will be stored"
        ReturnValue = FolderBrowserDialog.ShowDialog()  ' Get directory usage
        If ReturnValue = DialogResult.OK Then  ' If directory selected
            ' Only OK copies the path. If the dialog is cancelled, the text box keeps its old
            ' value.
            tbLogFile.Text = FolderBrowserDialog.SelectedPath  'Save it
        End If

    End Sub ' Select folder

    Private Sub pbUsersFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUsersFileBrowse.Click

        Dim ReturnValue As DialogResult
        FolderBrowserDialog.Description = "Select the folder where the file of users is or will be stored"
        ReturnValue = FolderBrowserDialog.ShowDialog()  ' Get directory usage
        If ReturnValue = DialogResult.OK Then  ' If directory selected
            tbUsersFile.Text = FolderBrowserDialog.SelectedPath  'Save it
        End If

    End Sub ' Select folder

    ''' <summary>
    ''' Returns True if the rolling/manual choice, the rolling averaging time or the rolling delay
    ''' differs from its stored setting. The manual averaging time is not checked. For example, a
    ''' stored delay of 10 with the editor at 15 returns True.
    ''' </summary>
    Private Function BackgroundSettingsChanged() As Boolean
        Dim changed As Boolean

        changed = False

        If (My.Settings.UseRollingBackground <> rbUseRollingBackground.Checked) Then
            changed = True
        End If

        If (My.Settings.RollingBackgroundAverageTime <> neRollingBackgroundAveragingSeconds.Value) Then
            changed = True
        End If

        If (My.Settings.RollingBackgroundDelay <> neRollingBackgroundAverageDelaySeconds.Value) Then
            changed = True
        End If

        BackgroundSettingsChanged = changed
    End Function

    Private Sub _ControlButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ControlButtonOk.Click
        Dim backgroundsettingschangedValue As Boolean

        ' This must run before the settings below are overwritten. Afterwards the stored values
        ' would equal the controls and the result would always be False.
        backgroundsettingschangedValue = BackgroundSettingsChanged()

        My.Settings.UseRollingBackground = rbUseRollingBackground.Checked

        My.Settings.IntegrationPeriod = neMonitorTime.Value
        My.Settings.ResultViewingTime = neResultViewingTime.Value
        My.Settings.AlarmFactor = neTimesBackground.Value
        My.Settings.CpsAboveBackgroundAlarmLevel = neCpsAboveBackground.Value

        My.Settings.ComPort = neComPort.Value
        My.Settings.GeneralConfidenceLevel = neConfidenceLevel.Value

        My.Settings.RollingBackgroundAverageTime = neRollingBackgroundAveragingSeconds.Value
        My.Settings.RollingBackgroundDelay = neRollingBackgroundAverageDelaySeconds.Value
        My.Settings.ManualBackgroundAverageTime = neManualBackgroundAveragingSeconds.Value

        My.Settings.FindComPort = rbComPortAuto.Checked


        My.Settings.UseDeadtimeCorrected = rbDtCorrected.Checked

        My.Settings.UseCpsAboveBackgroundAlarm = rbUseCps.Checked

        ' PPE plus both hands is tested first. Any state with neither multi-hand option checked is
        ' saved as Unitary.
        If (rbPpeAndLeftAndRightHand.Checked) Then
            My.Settings.CountSequence = Mainform.eCountSequence.PPELHRH
        ElseIf (rbLeftHandAndRightHand.Checked) Then
            My.Settings.CountSequence = Mainform.eCountSequence.LHRH
        Else
            My.Settings.CountSequence = Mainform.eCountSequence.Unitary
        End If

        My.Settings.Save()
        ' The port is passed to the main window on every OK, whether or not it changed, and even
        ' when automatic port finding is selected.
        mainWindow.state_radhound.PortChange(My.Settings.ComPort)

        ' Averaging is reapplied only when a background setting changed and rolling background is
        ' the chosen mode. Switching to manual calls nothing here.
        If backgroundsettingschangedValue = True Then
            If (My.Settings.UseRollingBackground = True) Then
                mainWindow.Backgnd.SetBackgroundAveraging(My.Settings.RollingBackgroundDelay, My.Settings.RollingBackgroundAverageTime)
            End If
        End If
    End Sub ' OK button


    Private Sub _ControlButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ControlButtonCancel.Click
        ' Reload drops any unsaved in-memory changes, and Save then writes the reloaded values
        ' back.
        My.Settings.Reload()
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' This handler is attached only to rbUseBackground, but it reads rbUseCps. That works because
    ''' checking either button of the pair also changes this one. It enables the editor for the
    ''' chosen alarm type and greys the other caption.
    ''' </summary>
    Private Sub rbUseBackground_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUseBackground.CheckedChanged
        If rbUseCps.Checked = True Then
            neCpsAboveBackground.Enabled = True
            lblAlarmCpsCaption.ForeColor = Color.Black
            lblAlarmlevelCaption.ForeColor = Color.DarkSlateGray
            neTimesBackground.Enabled = False
        Else
            neCpsAboveBackground.Enabled = False
            lblAlarmCpsCaption.ForeColor = Color.DarkSlateGray
            lblAlarmlevelCaption.ForeColor = Color.Black
            neTimesBackground.Enabled = True
        End If
    End Sub


    Private Sub rbComPortAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbComPortAuto.CheckedChanged
        If rbComPortAuto.Checked Then
            neComPort.Enabled = False
        Else
            ' Switching back to manual resets the editor to the stored port, which throws away any
            ' value typed earlier in this session.
            neComPort.Value = My.Settings.ComPort
            neComPort.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both buttons share this handler, so it runs twice on each switch. Because it reads the
    ''' current state, both runs give the same result.
    ''' </summary>
    Private Sub rbUseRollingBackground_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUseRollingBackground.CheckedChanged, rbUseManualBackground.CheckedChanged
        If rbUseRollingBackground.Checked Then
            pnlRollingBackground.Enabled = True
            pnlManualBackground.Enabled = False
        Else
            pnlRollingBackground.Enabled = False
            pnlManualBackground.Enabled = True
        End If
    End Sub

End Class
