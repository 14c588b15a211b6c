''' <summary>
''' Drives a radiation hand monitor's screens as a state machine fed by two timers.
''' CountIntegrationTimer ticks every 100 ms to latch ratemeter packets, derive the fault status,
''' add one count per packet while counting and feed the background average, while timPanelTimer
''' holds the single pending panel timeout. SetState is the one entry to each panel: it hides every
''' panel, shows one, loads that panel's speech phrases and arms the timeout. A monitor runs Start,
''' UserSelect, one to three Counting and Result pairs set by the count sequence, then Log, which
''' appends a CSV line and returns to Start.
''' </summary>
Public Class Mainform

    'Define modes for counting
    Public Enum eCountSequence As Byte
        ''' <summary>
        ''' Read from My.Settings.CountSequence. Unitary is one count, LHRH is a left hand then a
        ''' right hand count, and PPELHRH counts protective equipment before both hands.
        ''' </summary>
        Unitary
        LHRH
        PPELHRH
    End Enum

    ''' <summary>
    ''' Tells DoResults which stored maximum and alarm flag to fill and which heading to show on the
    ''' result panel.
    ''' </summary>
    Public Enum eCountSession As Byte
        Unitary
        PPE
        LeftHand
        RightHand
    End Enum

    'Define states 
    Public Enum eHandhoundState As Byte
        ''' <summary>
        ''' Each Counting state pairs with the Result state that AppStopCounting(False) picks for
        ''' it. Log writes the entry and then returns to Start.
        ''' </summary>
        Start
        UserSelect
        Counting
        CountingPPE
        ResultPPE
        CountingLH
        ResultLH
        CountingRH
        ResultRH
        Result
        Log
    End Enum

    Public Enum ecommsState As Byte
        ''' <summary>
        ''' The reconnection steps that TryEstablishComms takes, one step for each further second
        ''' without packets: Wait, then ClosePort, then ReopenPort, then back to Wait.
        ''' </summary>
        Wait
        ClosePort
        ReopenPort
    End Enum

    Public Enum eReportStatus As Byte
        ''' <summary>
        ''' Set on every tick of CountIntegrationTimer. While streaming, the priority is hvFail,
        ''' then nvrFail, then overrange, then a deadtime mismatch. Any value other than streaming
        ''' aborts a running count.
        ''' </summary>
        streaming
        notStreaming
        hvFail
        nvrFail
        overrange
        wrongcommsVersion
        wrongDeadtimeSetting
    End Enum

    'Define New Forms needed for new programs (so they can be set independantly to this dialog)
    Public frmPassword As FormClassPassword
    Public frmAbout As FormClassAbout
    Public frmOptions As FormClassOptions
    Public frmUsers As WindowsApplication1.frmUsers
    Public ai As AssemblyInfo
    Private recogniser As SpeechRecogniser

    ''' <summary>
    ''' Binds dgvUsersSelect to usersList, so a grid row index equals the list index that GetUser
    ''' and Speechhandler use.
    ''' </summary>
    Private selectBindingSource As New BindingSource()

    Private SpeechTagChoices As New System.Speech.Recognition.Choices
    Private SelectedUser As New User

    ''' <summary>
    ''' Shared by the rolling and the manual background modes. ControlManualBackground reconfigures
    ''' it when a manual run starts.
    ''' </summary>
    Public Backgnd As New BackgroundAverage


    Public state_radhound As classRadHound
    ''' <summary>
    ''' Holds the last packet copied in by LatchStreamPacketWithMonitor. It is created in Load
    ''' before the first display update reads its rawCounts buffer.
    ''' </summary>
    Public state_latchedpacket As classRadHoundStreamData

    ''' <summary>
    ''' Read by CountIntegrationTimer_Tick. While it is True, each arriving packet adds a value to
    ''' Countslist.
    ''' </summary>
    Public flag_started As Boolean
    Private state_isStreaming As Boolean
    ''' <summary>
    ''' Whole seconds since the last latched packet, less a 200 ms allowance. CommsCheck compares it
    ''' with previousMissingPacketCount to step the reconnection.
    ''' </summary>
    Private missingPacketCount As Integer = 0
    Private IsIntegrating As Boolean
    ''' <summary>
    ''' One rawCounts value per packet during the current count. Its length is the elapsed count
    ''' time, and its Max gives the result.
    ''' </summary>
    Private Countslist As New List(Of Integer)
    Private AlarmLevel As Double = 0

    Private BackgroundCPS As Double
    Private BackgroundNumberOfValues As Integer

    'Variables for unitary
    Private MaxCountUnitary As Double
    Private HighAlarmUnitary As Boolean

    'Variables for PPE 
    Private MaxCountPPE As Double
    Private HighAlarmPPE As Boolean

    'Variables for LH
    Private MaxCountLH As Double
    Private HighAlarmLH As Boolean

    'Variables for RH
    Private MaxCountRH As Double
    Private HighAlarmRH As Boolean

    ''' <summary>
    ''' Milliseconds the user-select panel waits for a choice before it cancels. GetUser restarts
    ''' this wait on each valid selection.
    ''' </summary>
    Private Const UsersSelectingTime As Integer = 20000

    Private manualBackgroundRunning As Boolean
    ''' <summary>
    ''' The ctsOn value from the previous tick, so a monitor starts only on the off-to-on edge and
    ''' not for as long as the line stays on.
    ''' </summary>
    Private previousctsOn As Boolean = False

    ''' <summary>
    ''' Computed by UpdateManualBackgroundPanel. It is applied on the next display update, where it
    ''' swaps the status label for the manual background button.
    ''' </summary>
    Private btnManualBackgroundVisible As Boolean = False

    Private previousMissingPacketCount As Integer = 0

    Private commsState As ecommsState = ecommsState.Wait
    Private ports() As String
    ''' <summary>
    ''' -1 means the port list must be read again. SetNextPort counts it down from the last port
    ''' name.
    ''' </summary>
    Private portIndex As Integer = -1

    ''' <summary>
    ''' These strings serve both as button captions and as spoken phrases, so a caption must match
    ''' what Speechhandler compares against.
    ''' </summary>
    Private proceedFromSelect As String = "Continue"
    Private cancelselect As String = "Cancel Monitor"
    Private cancelCounting As String = "Cancel Monitor"
    Private finishResults As String = "Continue"


    ''' <summary>
    ''' Changed only by SetState. AppStopCounting and timPanelTimer_Tick read it to choose the next
    ''' state.
    ''' </summary>
    Private state As eHandhoundState
    Public reportStatus As eReportStatus = eReportStatus.notStreaming
    Public hvFail As Boolean
    Public nvrFail As Boolean
    Public overrange As Boolean
    Public deadtimeCorrected As Boolean
    Public batLow As Boolean

    ''' <summary>
    ''' Set when a count is cancelled or a result voided with CanVoidLastLogEntry on. It is passed
    ''' into the log entry and cleared again in UserSelect.
    ''' </summary>
    Public voidLast As Boolean = False


    Public Const UsersFileName As String = "Users.csv"
    Public Const LogFileName As String = "Log.csv"

    ''' <summary>
    ''' Refreshes the status flags from the latched packet. The tick calls this only while
    ''' streaming, so the flags keep their last values once the link drops.
    ''' </summary>
    Private Sub UpdateFlagsFromLatchedPacket()
        overrange = state_latchedpacket.isStatusBitSet(classRadHoundStreamData.enumRadHoundRegister.Flags_Overrange, &HFF)
        nvrFail = state_latchedpacket.isStatusBitSet(classRadHoundStreamData.enumRadHoundRegister.Flags_Fault, classRadHoundStreamData.MASK_FAULT_NVRFAIL)
        hvFail = state_latchedpacket.isStatusBitSet(classRadHoundStreamData.enumRadHoundRegister.Flags_Fault, classRadHoundStreamData.MASK_FAULT_HVFAIL)
        deadtimeCorrected = state_latchedpacket.isStatusBitSet(classRadHoundStreamData.enumRadHoundRegister.Flags_General, classRadHoundStreamData.MASK_GENERAL_USEDEADTIME)
        batLow = state_latchedpacket.isStatusBitSet(classRadHoundStreamData.enumRadHoundRegister.Flags_Fault, classRadHoundStreamData.MASK_FAULT_BATFAIL)
    End Sub


    Private Sub Mainform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'create a new instance of password form, about form, options form, users form
        frmPassword = New FormClassPassword(Me)
        ' The helper forms get this form as their owner argument.
        frmAbout = New FormClassAbout(Me)
        frmOptions = New FormClassOptions(Me)
        frmUsers = New frmUsers(Me)

        'Initialise the assembly info to get the version 
        ai = New AssemblyInfo

        'create the class that will latch packets and has indicators of communications and updates
        state_latchedpacket = New classRadHoundStreamData

        'set the initial states
        state_isStreaming = False

        'apply the saved rolling background averaging
        Backgnd.SetBackgroundAveraging(My.Settings.RollingBackgroundDelay, My.Settings.RollingBackgroundAverageTime)

        'create the Radhound 
        state_radhound = New classRadHound(Me)

        'set the Comport
        state_radhound.PortChange(My.Settings.ComPort)

        ' Speech results reach Speechhandler. Each panel state then hands the recogniser its own
        ' phrase list.
        recogniser = New SpeechRecogniser(My.Settings.StartUpConfidenceLevel)
        AddHandler recogniser.SpeechEvent, AddressOf Me.Speechhandler

        btnUserOk.Text = proceedFromSelect
        btnUserCancel.Text = cancelselect
        btnCountingCancel.Text = cancelCounting
        btnResultOK.Text = finishResults


        ' The 100 ms tick polls for packets and runs every timed count and background step. Its
        ' Tick handler runs only after Load returns, so everything set up below is ready first.
        CountIntegrationTimer.Interval = 100
        CountIntegrationTimer.Enabled = True

        'Update the users list; the edit grid stays unbound (dialogUsers fills and reads it), as
        'Mono's grid faults when a typed new row is added to a bound list
        frmUsers.dgvUsersEdit.Columns.Add("VerbalTag", "VerbalTag")
        frmUsers.dgvUsersEdit.Columns.Add("UserName", "UserName")
        ' The select grid is bound through the binding source, unlike the edit grid.
        selectBindingSource.DataSource = usersList
        dgvUsersSelect.DataSource = selectBindingSource
        UpdateUserList()

        'start the display update
        StartDisplay()

        'Set the initial state
        SetState(eHandhoundState.Start)

        'Update the Instrument Values display.
        UpdateInstrumentValuesDisplay()

        ' Keeps focus off the buttons, so key presses reach Mainform_KeyPress.
        GroupBox1.Focus()

    End Sub

    ''' <summary>
    ''' Sets what the Start panel shows. While a manual background update runs, the start button and
    ''' its text are replaced by the updating panel; otherwise ShowStartButton chooses the button or
    ''' the prompt text.
    ''' </summary>
    Public Sub StartDisplay()


        If My.Settings.UseRollingBackground = False And manualBackgroundRunning = True Then
            pnlUpdatingBackground.Visible = True
            btnStart.Visible = False
            lblStartText.Visible = False
        Else
            pnlUpdatingBackground.Visible = False
            btnStart.Visible = My.Settings.ShowStartButton
            lblStartText.Visible = Not My.Settings.ShowStartButton
        End If


        'background manual panel
        UpdateManualBackgroundPanel()

    End Sub

    ''' <summary>
    ''' Called after the options dialog closes, so a changed users file location or background mode
    ''' takes effect at once.
    ''' </summary>
    Public Sub dialogOptions()
        frmOptions.ShowDialog()

        UpdateUserList()

        StartDisplay()
    End Sub
    ''' <summary>
    ''' Copies usersList into the unbound edit grid. On OK it rebuilds the list from every row
    ''' except the blank new row, then saves it to the CSV file. The list is reloaded from the file
    ''' in every case.
    ''' </summary>
    Public Sub dialogUsers()
        frmUsers.dgvUsersEdit.Rows.Clear()
        For Each aUser As User In usersList
            frmUsers.dgvUsersEdit.Rows.Add(aUser.VerbalTag, aUser.UserName)
        Next
        If frmUsers.ShowDialog() = Windows.Forms.DialogResult.OK Then
            usersList.Clear()
            For Each row As DataGridViewRow In frmUsers.dgvUsersEdit.Rows
                If Not row.IsNewRow Then usersList.Add(New User(row.Cells("VerbalTag").Value, row.Cells("UserName").Value))
            Next
            If Not WriteCSVFromUsersList(usersList, My.Settings.UsersFileLocation & "\" & UsersFileName) Then
                MessageBox.Show("The users file could not be saved, so the changes are lost.", "Users Not Saved", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        UpdateUserList()
    End Sub

    ''' <summary>
    ''' Reloads usersList from the CSV file and refreshes the bound grid. It renames two columns and
    ''' clears the first row's selection, so no user starts out chosen. An exception in any of this
    ''' is discarded.
    ''' </summary>
    Public Sub UpdateUserList()
        ReadCSVFileToUsersList(usersList, My.Settings.UsersFileLocation & "\" & UsersFileName)
        Try
            selectBindingSource.ResetBindings(False)
            dgvUsersSelect.Columns("VerbalTag").HeaderText = "Tag"
            dgvUsersSelect.Columns("UserName").HeaderText = "Name"
            If dgvUsersSelect.Rows.Count > 0 Then
                Try
                    dgvUsersSelect.CurrentRow.Selected = False
                Catch

                End Try

            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Ignores indexes outside the grid. Setting CurrentCell first moves the current row, which
    ''' GetUser reads.
    ''' </summary>
    Private Sub dgvUsersSelectRow(ByVal rowIndex As Integer)

        If (rowIndex >= 0) And (rowIndex < dgvUsersSelect.RowCount) Then
            dgvUsersSelect.CurrentCell = dgvUsersSelect.Rows(rowIndex).Cells(0)
            dgvUsersSelect.Rows(rowIndex).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Takes the current grid row as the selected user. A valid row enables OK and restarts the 20
    ''' s select timeout. A missing current row gives index -1, which disables OK.
    ''' </summary>
    Private Sub GetUser()
        If dgvUsersSelect.RowCount > 0 Then

            Dim index As Integer
            Try

                index = dgvUsersSelect.CurrentRow.Index
            Catch
                index = -1
            End Try

            If (index >= 0) And (index < usersList.Count) Then
                SelectedUser = usersList(index)

                btnUserOk.Enabled = True
                timPanelTimer.Stop()
                timPanelTimer.Start()

            Else
                btnUserOk.Enabled = False

            End If
        End If
    End Sub

 
    ''' <summary>
    ''' Fills the result panel for one count. The alarm level is either the background plus a fixed
    ''' cps or the background times a factor. For example, 5 cps background with factor 3 gives 15
    ''' cps, and a peak of 20 cps raises ALARM.
    ''' </summary>
    Public Sub DoResults(ByVal countSession As eCountSession)
        Dim maxCount As Double
        Dim HighAlarm As Boolean

        'get the background
        BackgroundValues(BackgroundCPS, BackgroundNumberOfValues)

        'update the alarm value in case something has changed

        If My.Settings.UseCpsAboveBackgroundAlarm Then
            AlarmLevel = BackgroundCPS + My.Settings.CpsAboveBackgroundAlarmLevel
        Else
            AlarmLevel = BackgroundCPS * My.Settings.AlarmFactor
        End If


        ' The highest one-second reading of the count is compared, not the mean.
        maxCount = Countslist.Max

        HighAlarm = maxCount > AlarmLevel

        Select Case countSession
            Case eCountSession.Unitary
                MaxCountUnitary = maxCount
                HighAlarmUnitary = HighAlarm
                lblResultSequence.Text = ""
            Case eCountSession.PPE
                MaxCountPPE = maxCount
                HighAlarmPPE = HighAlarm
                lblResultSequence.Text = "Personal protection Equipment"
            Case eCountSession.LeftHand
                MaxCountLH = maxCount
                HighAlarmLH = HighAlarm
                lblResultSequence.Text = "Left Hand"
            Case eCountSession.RightHand
                MaxCountRH = maxCount
                HighAlarmRH = HighAlarm
                lblResultSequence.Text = "Right Hand"
        End Select

        lblAlarmLevel.Text = AlarmLevel.ToString("0 cps")
        lblMaxMeasuredRate.Text = maxCount.ToString("0 cps")


        If HighAlarm Then
            pnlResult.BackColor = System.Drawing.ColorTranslator.FromHtml("#d60000")
            lblResult.Text = "ALARM"
        Else
            pnlResult.BackColor = Drawing.Color.LimeGreen
            lblResult.Text = "OK"
        End If




    End Sub


    ''' <summary>
    ''' Resets the sample list, and so the progress bar, before flag_started lets the tick begin
    ''' adding values.
    ''' </summary>
    Private Sub AppStartCounting()
        Countslist.Clear()
        TimeProgressBar.Maximum = My.Settings.IntegrationPeriod
        UpdateInstrumentValuesDisplay()
        flag_started = True
        If SelectedUser IsNot Nothing Then
            lblUserName.Text = "User: " & SelectedUser.UserName
            lblResultUser.Text = lblUserName.Text
        End If
    End Sub
    ''' <summary>
    ''' reset=True abandons the monitor and returns to Start. Otherwise each Counting state goes to
    ''' its Result state, and any other state is left unchanged.
    ''' </summary>
    Private Sub AppStopCounting(ByVal reset As Boolean)
        flag_started = False
        UpdateInstrumentValuesDisplay()
        If reset = True Then
            SetState(eHandhoundState.Start)
        Else
            Select Case state
                Case eHandhoundState.Counting
                    SetState(eHandhoundState.Result)
                Case eHandhoundState.CountingPPE
                    SetState(eHandhoundState.ResultPPE)
                Case eHandhoundState.CountingLH
                    SetState(eHandhoundState.ResultLH)
                Case eHandhoundState.CountingRH
                    SetState(eHandhoundState.ResultRH)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Also runs when OK is pressed on the result panel. The PPE result leads to the left hand
    ''' count and the left hand result to the right hand count, while the unitary and right hand
    ''' results go to Log. Log returns to Start.
    ''' </summary>
    Private Sub timPanelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timPanelTimer.Tick

        ' Stopped first, so one expiry fires exactly one transition.
        timPanelTimer.Stop()

        Select Case state
            Case eHandhoundState.UserSelect
                btnUserCancel.PerformClick()
            Case eHandhoundState.Result
                SetState(eHandhoundState.Log)
            Case eHandhoundState.ResultPPE
                SetState(eHandhoundState.CountingLH)
            Case eHandhoundState.ResultLH
                SetState(eHandhoundState.CountingRH)
            Case eHandhoundState.ResultRH
                SetState(eHandhoundState.Log)
            Case eHandhoundState.Log
                SetState(eHandhoundState.Start)
        End Select

    End Sub

    ''' <summary>
    ''' Each call stops any pending timeout and builds a new speech choice list, so phrases from the
    ''' previous panel stop being recognised. States that don't re-arm timPanelTimer wait for a
    ''' button, speech or the tick.
    ''' </summary>
    Public Sub SetState(ByVal newState As eHandhoundState)
        Dim Choices As New System.Speech.Recognition.Choices

        Dim log As LogEntry
        Dim result As Boolean
        Dim logFile As String

        timPanelTimer.Stop()

        state = newState

        'Hide all Handhound Panels
        pnlStart.Visible = False
        pnlUserSelect.Visible = False
        pnlcounting.Visible = False
        pnlResult.Visible = False
        pnlLogError.Visible = False

        Select Case state
            ' Start gives the recogniser no new phrases, and Speechhandler ignores speech while
            ' this panel shows.
            Case eHandhoundState.Start

                btnStart.Visible = My.Settings.ShowStartButton
                pnlStart.Visible = True
                StartDisplay()

            Case eHandhoundState.UserSelect
                ' One setting both enables and shows the cancel button and the void button.
                btnCountingCancel.Enabled = My.Settings.ShowCancelCountingButton
                btnCountingCancel.Visible = My.Settings.ShowCancelCountingButton
                btnVoidLastReading.Enabled = My.Settings.ShowCancelCountingButton
                btnVoidLastReading.Visible = My.Settings.ShowCancelCountingButton
                voidLast = False
                ' Cleared for each monitor, so a voided or cut short count, of any sequence, logs
                ' zero rather than an earlier user's reading.
                MaxCountUnitary = 0
                HighAlarmUnitary = False
                MaxCountPPE = 0
                HighAlarmPPE = False
                MaxCountLH = 0
                HighAlarmLH = False
                MaxCountRH = 0
                HighAlarmRH = False
                pnlUserSelect.Visible = True
                ' Speakable phrases here are every user's verbal tag plus cancel, continue, move
                ' up and move down.
                CreateSpeechTagChoices(Choices)
                Choices.Add(cancelselect)
                Choices.Add(proceedFromSelect)
                Choices.Add("move up")
                Choices.Add("move down")
                recogniser.confidencelevelRequired = My.Settings.GeneralConfidenceLevel
                recogniser.Recognise(Choices)
                timPanelTimer.Interval = UsersSelectingTime
                timPanelTimer.Start()


                'Counting States
            Case eHandhoundState.Counting
                lblCounting.Text = "Counting" + vbNewLine + "Please Wait"
                pnlcounting.Visible = True
                Choices.Add(cancelCounting)
                recogniser.Recognise(Choices)

                ' Counting begins at once, and CountIntegrationTimer_Tick ends it when enough
                ' samples arrive or the link fails.
                AppStartCounting()


            Case eHandhoundState.Result
                DoResults(eCountSession.Unitary)
                pnlResult.Visible = True

                ' On a result panel, the phrase "Cancel Monitor" voids the reading through
                ' btnVoidLastReading.
                Choices.Add(cancelCounting)
                recogniser.Recognise(Choices)

                ' ResultViewingTime is in seconds, and the timer takes milliseconds.
                timPanelTimer.Interval = (My.Settings.ResultViewingTime * 1000)
                timPanelTimer.Start()

            Case eHandhoundState.CountingPPE
                lblCounting.Text = "Counting PPE" + vbNewLine + "Please Wait"
                pnlcounting.Visible = True

                Choices.Add(cancelCounting)
                recogniser.Recognise(Choices)

                AppStartCounting()

            Case eHandhoundState.ResultPPE

                DoResults(eCountSession.PPE)
                pnlResult.Visible = True

                Choices.Add(cancelCounting)
                recogniser.Recognise(Choices)

                timPanelTimer.Interval = (My.Settings.ResultViewingTime * 1000)
                timPanelTimer.Start()

            Case eHandhoundState.CountingLH
                lblCounting.Text = "Counting Left Hand" + vbNewLine + "Please Wait"
                pnlcounting.Visible = True

                Choices.Add(cancelCounting)
                recogniser.Recognise(Choices)

                AppStartCounting()

            Case eHandhoundState.ResultLH
                DoResults(eCountSession.LeftHand)
                pnlResult.Visible = True

                Choices.Add(cancelCounting)
                recogniser.Recognise(Choices)

                timPanelTimer.Interval = (My.Settings.ResultViewingTime * 1000)
                timPanelTimer.Start()

            Case eHandhoundState.CountingRH
                lblCounting.Text = "Counting Right Hand" + vbNewLine + "Please Wait"
                pnlcounting.Visible = True

                Choices.Add(cancelCounting)
                recogniser.Recognise(Choices)

                AppStartCounting()


            Case eHandhoundState.ResultRH
                DoResults(eCountSession.RightHand)
                pnlResult.Visible = True

                Choices.Add(cancelCounting)
                recogniser.Recognise(Choices)

                timPanelTimer.Interval = (My.Settings.ResultViewingTime * 1000)
                timPanelTimer.Start()

            Case eHandhoundState.Log
                ' The entry type follows the count sequence. Countslist.Count holds the sample
                ' count of the last count run only.
                If My.Settings.CountSequence = eCountSequence.PPELHRH Then
                    log = New LogEntryPPELHRH(My.Settings.Location, SelectedUser.UserName, MaxCountLH, MaxCountRH, MaxCountPPE, Countslist.Count, AlarmLevel, HighAlarmLH, HighAlarmRH, HighAlarmPPE, BackgroundCPS, BackgroundNumberOfValues, Now, voidLast)
                ElseIf My.Settings.CountSequence = eCountSequence.LHRH Then
                    log = New LogEntryLHRH(My.Settings.Location, SelectedUser.UserName, MaxCountLH, MaxCountRH, Countslist.Count, AlarmLevel, HighAlarmLH, HighAlarmRH, BackgroundCPS, BackgroundNumberOfValues, Now, voidLast)
                Else
                    log = New LogEntry(My.Settings.Location, SelectedUser.UserName, MaxCountUnitary, Countslist.Count, AlarmLevel, HighAlarmUnitary, BackgroundCPS, BackgroundNumberOfValues, Now, voidLast)
                End If

                ' One file per location, e.g. "<LogFileLocation>\<Location> Log.csv".
                logFile = My.Settings.LogFileLocation & "\" & My.Settings.Location & " " & LogFileName
                result = WriteLogToCSV(log, logFile)

                ' A successful write returns to Start after 10 ms. A failed one shows the error
                ' panel for 2 s first.
                timPanelTimer.Interval = 10
                If result = False Then
                    pnlLogError.Visible = True
                    timPanelTimer.Interval = 2000
                End If
                timPanelTimer.Start()


        End Select


    End Sub

    ''' <summary>
    ''' Refreshes the live readings, the background, the progress and the status text on every tick.
    ''' </summary>
    Private Sub UpdateInstrumentValuesDisplay()


        Dim cps As Double
        Dim noOfValues As Integer
        Dim reading As Single

        Dim showOK As Boolean = True

        reading = state_latchedpacket.rh_buffers(classRadHoundStreamData.enumRadHoundBuffer.rawCounts).value_new
        lblCounts.Text = reading.ToString("0 cps")

        BackgroundValues(cps, noOfValues)

        lblBackground.Text = cps.ToString("0 cps")

        ' The establishing caption shows only on the Start panel while streaming, when the rolling
        ' average is still filling or a manual update is running.
        lblEstablishingCaption.Visible = ((My.Settings.UseRollingBackground And Backgnd.EstablishingBackground) Or Not My.Settings.UseRollingBackground And manualBackgroundRunning) And pnlStart.Visible And state_isStreaming

        lblElapsedTime.Text = Countslist.Count.ToString

        ' The progress bar maximum is IntegrationPeriod, set in AppStartCounting, and the count
        ' stops when this reaches it.
        TimeProgressBar.Value = Countslist.Count

        lblBackgroundSecondsRemaining.Text = Backgnd.SecondsRemaining.ToString + " seconds remaining"

        If reportStatus <> eReportStatus.streaming Then
            lblCounts.Visible = False
            lblBackground.Visible = False
        Else
            lblCounts.Visible = True
            lblBackground.Visible = True
        End If

        Select Case reportStatus
            Case eReportStatus.streaming
                If batLow Then
                    lblCommsStatus.Text = "Radhound Low Battery"
                Else
                    ' When streaming is fine and the manual background button is due, the status
                    ' label is hidden and the button shown in its place.
                    If btnManualBackgroundVisible Then
                        showOK = False
                    Else
                        lblCommsStatus.Text = ""
                    End If
                End If

            Case eReportStatus.notStreaming
                ' With FindComPort set, the port shown is whichever one the search has reached.
                If My.Settings.FindComPort = True Then
                    lblCommsStatus.Text = "Not receiving from Ratemeter" & vbNewLine & "Searching : " & state_radhound.GetPortName
                Else
                    lblCommsStatus.Text = "Not receiving from Ratemeter on " & state_radhound.GetPortName
                End If
            Case eReportStatus.hvFail
                lblCommsStatus.Text = "Radhound High Voltage Fail"
            Case eReportStatus.overrange
                lblCommsStatus.Text = "Radhound Overrange"
            Case eReportStatus.nvrFail
                lblCommsStatus.Text = "Radhound NVR Fail"
            Case eReportStatus.wrongcommsVersion
                lblCommsStatus.Text = "Incorrect Radhound comms version"
            Case eReportStatus.wrongDeadtimeSetting
                lblCommsStatus.Text = "Deadtime setting on ratemeter different to that requested in this programs options"
        End Select

        lblCommsStatus.Visible = showOK

        btnManualBackground.Visible = Not showOK


    End Sub

    ''' <summary>
    ''' Works down the system port list from its last name to its first, saving each port's number,
    ''' e.g. "COM7" becomes 7, to My.Settings.ComPort. Once the list is used up, portIndex is -1 and
    ''' the next call reads the list again.
    ''' </summary>
    Private Sub SetNextPort()
        If portIndex < 0 Then
            Try
                ports = SerialPort.GetPortNames()
                portIndex = ports.Count - 1
            Catch
                ports = Nothing
                portIndex = -1
            End Try

        End If

        If portIndex >= 0 Then
            My.Settings.ComPort = Decimal.Parse(ports(portIndex).Remove(0, 3))
            portIndex -= 1
        End If
    End Sub

    Private Sub TryEstablishComms()
        ' CommsCheck calls this only when the missing count has just risen, so each further second
        ' of silence advances one step. A count of 0 or 1 marks a new outage, which restarts at Wait
        ' and rescans the port list from its end.
        If missingPacketCount <= 1 Then
            commsState = ecommsState.Wait
            portIndex = -1
        End If

        ' Each step takes one second. Wait waits, ClosePort closes the port, and ReopenPort moves
        ' to the next port (when FindComPort is set) and reopens. With FindComPort set, each
        ' candidate port gets about three seconds before the next one is tried.
        Select Case commsState
            Case ecommsState.Wait
                commsState = ecommsState.ClosePort

            Case ecommsState.ClosePort
                commsState = ecommsState.ReopenPort
                state_radhound.ClosePort()

            Case ecommsState.ReopenPort
                If My.Settings.FindComPort Then
                    SetNextPort()
                End If
                ' Reopens on the saved port, which SetNextPort has just changed when searching.
                state_radhound.PortChange(My.Settings.ComPort)
                commsState = ecommsState.Wait

        End Select
    End Sub

    ''' <summary>
    ''' Only a rise in the missing count advances the reconnection. While packets arrive, the count
    ''' does not rise, so nothing happens.
    ''' </summary>
    Private Sub CommsCheck(ByVal commsStreaming As Boolean)
        If missingPacketCount > previousMissingPacketCount Then
            TryEstablishComms()
        End If

        previousMissingPacketCount = missingPacketCount
    End Sub


    Private Function DeadtimeSettingIsWrong() As Boolean
        'check whether the deadtime correct is in agreement with the requested setting
        Return deadtimeCorrected <> My.Settings.UseDeadtimeCorrected
    End Function

    ''' <summary>
    ''' Runs every 100 ms. It latches any new packet, updates the missing packet count, reconnection
    ''' and status, then the count, the background, the display, and finally checks the CTS line for
    ''' a monitor start.
    ''' </summary>
    Private Sub CountIntegrationTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles CountIntegrationTimer.Tick

        Dim commsArrived As Boolean
        Dim ctsOn As Boolean
        Dim wrongcommVersion As Boolean = False

        'Streaming sequence
        'New packet therefore there will be new data
        commsArrived = state_radhound.state_packetarrived


        If commsArrived Then
            ' The arrival flag is cleared only when latching succeeds, so a packet that fails to
            ' latch is not taken as received.
            If state_radhound.LatchStreamPacketWithMonitor(state_latchedpacket) Then
                state_radhound.state_packetarrived = False
                state_isStreaming = True
            Else
                state_isStreaming = False
            End If

        Else

            ' For example, a packet 2.7 s old gives (2700-200)\1000 = 2. Streaming is dropped only
            ' from 2 upward, about 2.2 s of silence.
            missingPacketCount = (state_latchedpacket.PacketAge.TotalMilliseconds - 200) \ 1000


            If missingPacketCount > 1 Then
                state_isStreaming = False
            End If
        End If

        CommsCheck(state_isStreaming)

        If state_isStreaming Then
            UpdateFlagsFromLatchedPacket()
            If hvFail Then
                reportStatus = eReportStatus.hvFail
            ElseIf nvrFail Then
                reportStatus = eReportStatus.nvrFail
            ElseIf overrange Then
                reportStatus = eReportStatus.overrange
            ElseIf DeadtimeSettingIsWrong() Then
                reportStatus = eReportStatus.wrongDeadtimeSetting
            Else
                reportStatus = eReportStatus.streaming
            End If

        Else
            If wrongcommVersion Then
                reportStatus = eReportStatus.wrongcommsVersion
            Else
                reportStatus = eReportStatus.notStreaming
            End If

        End If


        'Assemble the count data if the count is active
        If flag_started = True Then

            'Check for a problem retrieving RadHound data and stop counting
            If reportStatus <> eReportStatus.streaming Then
                AppStopCounting(True)
            ElseIf commsArrived Then
                ' Samples are added only on ticks that brought a packet, so the count's length is
                ' measured in packets and not in ticks.
                Countslist.Add(state_latchedpacket.rh_buffers(classRadHoundStreamData.enumRadHoundBuffer.rawCounts).value_new)
                If Countslist.Count >= My.Settings.IntegrationPeriod Then
                    AppStopCounting(False)
                End If
            End If

        End If

        ' The rolling background collects only while the Start panel shows. On any other panel,
        ' DiscardRecentSeconds is called each tick instead.
        If My.Settings.UseRollingBackground Then
            If pnlStart.Visible Then
                If commsArrived Then
                    Backgnd.Add(state_latchedpacket.rh_buffers(classRadHoundStreamData.enumRadHoundBuffer.rawCounts).value_new)
                End If

            Else
                Backgnd.DiscardRecentSeconds()
            End If
        Else
            ' A manual run that has finished establishing is stopped with saving on, which stores
            ' the new average in the settings.
            If manualBackgroundRunning And (Not Backgnd.EstablishingBackground) Then
                ControlManualBackground(False, True)
            End If
            If manualBackgroundRunning And Backgnd.EstablishingBackground Then
                If commsArrived Then
                    Backgnd.Add(state_latchedpacket.rh_buffers(classRadHoundStreamData.enumRadHoundBuffer.rawCounts).value_new)
                End If
            End If
        End If

        UpdateInstrumentValuesDisplay()

        ' The CTS input is inverted here. A monitor starts on its rising edge, and only from an
        ' enabled Start panel with no manual background running.
        ctsOn = Not state_radhound.CtsState

        If manualBackgroundRunning = False And pnlStart.Visible = True And btnStart.Enabled = True And ctsOn = True And previousctsOn = False Then StartMonitor()


        previousctsOn = ctsOn

    End Sub


    ''' <summary>
    ''' Adds each user's verbal tag as a phrase. A tag that Choices.Add rejects is skipped so the
    ''' others are still added.
    ''' </summary>
    Public Sub CreateSpeechTagChoices(ByRef choices As System.Speech.Recognition.Choices)
        For Each currentUser As User In usersList
            Try
                choices.Add(currentUser.VerbalTag)
            Catch
                'just ignore errors in speech tags
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Needs a selected row, so after UpdateUserList clears the selection, "move up" and "move
    ''' down" do nothing until a user is picked.
    ''' </summary>
    Public Sub SelectUp()
        If dgvUsersSelect.SelectedRows.Count > 0 Then
            Dim row As Integer = dgvUsersSelect.SelectedRows(0).Index
            If row > 0 Then
                row -= 1
                dgvUsersSelectRow(row)
                dgvUsersSelect.FirstDisplayedScrollingRowIndex = row
                GetUser()
            End If
        End If
    End Sub

    Public Sub SelectDown()
        If dgvUsersSelect.SelectedRows.Count > 0 Then
            Dim row As Integer = dgvUsersSelect.SelectedRows(0).Index
            If row < (dgvUsersSelect.RowCount - 1) Then
                row += 1
                dgvUsersSelectRow(row)
                dgvUsersSelect.FirstDisplayedScrollingRowIndex = row
                GetUser()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Acts according to the visible panel. Fixed phrases are checked first, and on the select
    ''' panel any other phrase is taken as a verbal tag.
    ''' </summary>
    Public Sub Speechhandler(ByRef e As System.Speech.Recognition.SpeechRecognizedEventArgs)


        Dim index As Integer

        If pnlStart.Visible Then
            'ignore speach
        ElseIf pnlUserSelect.Visible Then

            If e.Result.Text = "move up" Then
                SelectUp()

            ElseIf e.Result.Text = "move down" Then
                SelectDown()

            ElseIf e.Result.Text = cancelselect Then
                btnUserCancel.PerformClick()

            ElseIf (e.Result.Text = proceedFromSelect) And (btnUserOk.Enabled) Then
                ' "Continue" works only once a valid user has enabled OK.
                btnUserOk.PerformClick()

            Else

                ' searchSpeechTag is set before FindIndex is called with FindUser as its
                ' predicate.
                searchSpeechTag = e.Result.Text
                index = usersList.FindIndex(AddressOf FindUser)

                ' The list index is used as the grid row, which holds because the grid is bound to
                ' usersList.
                If index >= 0 And index < dgvUsersSelect.RowCount Then
                    dgvUsersSelectRow(index)
                    dgvUsersSelect.FirstDisplayedScrollingRowIndex = index
                    GetUser()

                End If
            End If

        ElseIf pnlcounting.Visible Then
            If (e.Result.Text = cancelCounting) Then
                btnCountingCancel.PerformClick()
            End If
        ElseIf pnlResult.Visible Then
            If (e.Result.Text = cancelCounting) Then
                btnVoidLastReading.PerformClick()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the saved manual background unless a manual update is running. The rolling mode and a
    ''' running manual update use the live average instead.
    ''' </summary>
    Private Sub BackgroundValues(ByRef countsPerSecond As Double, ByRef numberOfValues As Integer)

        If My.Settings.UseRollingBackground = False And manualBackgroundRunning = False Then
            countsPerSecond = My.Settings.ManualBackgroundCountsPerSec
            numberOfValues = My.Settings.ManualBackgroundAverageTime
        Else
            countsPerSecond = Backgnd.AverageCountsPerSecond
            numberOfValues = Backgnd.AverageLength
        End If

    End Sub

    ''' <summary>
    ''' Starting a manual run resets the average with no delay over ManualBackgroundAverageTime.
    ''' Only a stop with saveSettings True stores the result. The cancel button and the menus stop a
    ''' run without saving.
    ''' </summary>
    Public Sub ControlManualBackground(ByVal backgroundrun As Boolean, ByVal saveSettings As Boolean)

        Dim backgroundStart As Boolean = manualBackgroundRunning = False And backgroundrun = True
        Dim backgroundStop As Boolean = manualBackgroundRunning = True And backgroundrun = False

        If backgroundStart Then
            Backgnd.SetBackgroundAveraging(0, My.Settings.ManualBackgroundAverageTime)

        End If

        If backgroundStop And saveSettings Then
            My.Settings.ManualBackgroundCountsPerSec = Backgnd.AverageCountsPerSecond
            My.Settings.ManualBackgroundAverageTime = Backgnd.AverageLength
            My.Settings.ManualBackgroundUpdatedDateTime = DateTime.Now
            My.Settings.Save()
        End If

        manualBackgroundRunning = backgroundrun
        StartDisplay()
        UpdateManualBackgroundPanel()


    End Sub

    Private Sub UpdateManualBackgroundPanel()
        If manualBackgroundRunning Then
            btnManualBackground.Text = "Cancel Background Update"
        Else
            btnManualBackground.Text = "Start Background Update"

        End If

        If My.Settings.UseRollingBackground Then
            lblBackgroundLastUpdated.Text = ""
        Else
            lblBackgroundLastUpdated.Text = "Last Background : " & My.Settings.ManualBackgroundUpdatedDateTime.ToString("ddd d MMM yyyy  HH:mm")
        End If

        ' The button is offered only on the Start panel in manual mode, and only when
        ' AlwaysShowManualBackgroundButton is set or the menu is open.
        btnManualBackgroundVisible = pnlStart.Visible And (Not My.Settings.UseRollingBackground) And (My.Settings.AlwaysShowManualBackgroundButton Or MenuStrip1.Visible)


    End Sub

    ''' <summary>
    ''' Ends a manual update without saving its partial average.
    ''' </summary>
    Private Sub TerminateManualBackground()
        If manualBackgroundRunning = True Then
            ControlManualBackground(False, False)
        End If
    End Sub

    Private Sub UnlockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnlockToolStripMenuItem.Click

    End Sub

    Private Sub StartPanelButtons(ByVal enabled As Boolean)


        btnStart.Enabled = enabled

    End Sub

    ''' <summary>
    ''' Each menu action stops the menu auto-hide timer, disables Start, ends any manual update,
    ''' abandons any monitor and shows its dialog, then restores Start and the timer.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        timMenuStrip.Stop()

        StartPanelButtons(False)
        TerminateManualBackground()
        AppStopCounting(True)
        frmAbout.ShowDialog()
        StartPanelButtons(True)
        timMenuStrip.Start()

    End Sub

    Private Sub ConfigureToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureToolStripMenuItem1.Click
        timMenuStrip.Stop()

        StartPanelButtons(False)

        TerminateManualBackground()
        AppStopCounting(True)
        dialogOptions()
        StartPanelButtons(True)

        timMenuStrip.Start()
    End Sub

    Private Sub EditUsersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditUsersToolStripMenuItem.Click
        timMenuStrip.Stop()

        StartPanelButtons(False)

        TerminateManualBackground()
        AppStopCounting(True)
        dialogUsers()
        StartPanelButtons(True)

        timMenuStrip.Start()
    End Sub

    ''' <summary>
    ''' Ignored unless the Start panel is visible, so a button press or a CTS edge mid-monitor does
    ''' nothing.
    ''' </summary>
    Private Sub StartMonitor()
        'only proceed if in a suitable state
        If pnlStart.Visible Then
            btnUserOk.Enabled = False

            SetState(eHandhoundState.UserSelect)
            ' SetState has already shown the select panel. Clearing the selection means no user is
            ' preselected.
            If dgvUsersSelect.RowCount > 0 Then
                Try
                    dgvUsersSelect.CurrentRow.Selected = False
                Catch

                End Try
            End If
            StartDisplay()

        End If
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        StartMonitor()

    End Sub

    Private Sub btnUserCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserCancel.Click
        If pnlUserSelect.Visible Then
            SetState(eHandhoundState.Start)
        End If
    End Sub

    ''' <summary>
    ''' The first count state depends on the configured count sequence.
    ''' </summary>
    Private Sub btnUserOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserOk.Click
        If pnlUserSelect.Visible Then
            If My.Settings.CountSequence = eCountSequence.PPELHRH Then
                SetState(eHandhoundState.CountingPPE)

            ElseIf My.Settings.CountSequence = eCountSequence.LHRH Then
                SetState(eHandhoundState.CountingLH)
            Else
                SetState(eHandhoundState.Counting)
            End If


        End If

    End Sub

    Private Sub dgvUsersSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvUsersSelect.Click
        GetUser()
    End Sub

    Private Sub Mainform_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        state_radhound.ClosePort()
    End Sub

    Private Sub btnResultOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResultOK.Click
        ' OK moves on as the timeout does: to the next count of a sequence, or to Log after the last.
        timPanelTimer_Tick(sender, e)
    End Sub

    ''' <summary>
    ''' Handles both cancel while counting and void on a result. With CanVoidLastLogEntry set it
    ''' logs a voided entry; otherwise it returns to Start without logging.
    ''' </summary>
    Private Sub btnCountingCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCountingCancel.Click, btnVoidLastReading.Click
        If My.Settings.CanVoidLastLogEntry Then
            flag_started = False
            voidLast = True
            SetState(eHandhoundState.Log)
        Else
            AppStopCounting(True)

        End If
    End Sub

    Private Sub Mainform_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


    End Sub

    ''' <summary>
    ''' Any key opens the menu and starts its auto-hide timer, and Escape closes it when open.
    ''' StartDisplay runs because the manual background button depends on the menu's visibility.
    ''' </summary>
    Private Sub Mainform_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'pressing escape cancels the menu on the current mode changes it to the cancel current monitoring action
        If MenuStrip1.Visible = True Then
            If e.KeyChar = ChrW(Keys.Escape) Then
                HideMenu()
            End If
        Else
            MenuStrip1.Show()
            timMenuStrip.Start()
            StartDisplay()
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The drop-down is closed before the strip is hidden.
    ''' </summary>
    Private Sub HideMenu()
        ConfigureToolStripMenuItem.HideDropDown()
        MenuStrip1.Hide()
        StartDisplay()
    End Sub
    Private Sub timMenuStrip_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timMenuStrip.Tick
        HideMenu()
        timMenuStrip.Stop()
    End Sub

    Private Sub btnVoidLastReading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        voidLast = True
        SetState(eHandhoundState.Log)

    End Sub

    ''' <summary>
    ''' Toggles the manual update without saving. A run that completes saves itself from the tick.
    ''' </summary>
    Private Sub btnManualBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualBackground.Click
        ControlManualBackground(Not manualBackgroundRunning, False)
        GroupBox1.Focus()
    End Sub


End Class
