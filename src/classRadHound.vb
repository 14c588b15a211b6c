' Drives a serial instrument link at 9600 baud, 8-N-1, over two threads. The SerialPort's event
' thread reads received bytes, builds CR-terminated lines for the stream parser, watches for the
' sync pattern and pushes every byte into a FIFO. Commands run on the caller's thread: the wrapped
' commands first send ESC until the sync pattern is seen, then write the command bytes and pop the
' reply from the FIFO until the expected count arrives or the timeout passes. Some then restart
' streaming. The sync flag, FIFO and stream data are shared between the threads, and the stream
' data is guarded by Monitor locks.
Imports System.Threading
Imports System.IO.Ports
Public Class classRadHound
    Public Const NEMOMODE_HVSETTLE = 1 'reload HV if expired
    Public Const NEMOMODE_BKGD = 2 'reload HV, clear RAM
    Public Const NEMOMODE_POLLING = 3 'fast timers


    ''' <summary>
    ''' Sizes handed to classCommandDefinition; replies are stored at bytes received minus bytes
    ''' ignored, so that difference must stay below LEN_RESPONSE.
    ''' </summary>
    Private Const LEN_COMMAND As Integer = 35           'max command size
    Private Const LEN_RESPONSE As Integer = 4096        'max response size
    ''' <summary>
    ''' Attempt budget restored by ClearStateAndClose and by every successful command; failures
    ''' consume it through AttemptFailureEvent.
    ''' </summary>
    Public Const COM_MAXATTEMPTS As Integer = 5
    Private Const CHARESC As Integer = 27 'ESC

    ''' <summary>
    ''' Statistics group for commandStatsReset; its number goes into the command.
    ''' </summary>
    Public Enum enumNEMOStatsResetGroup
        Group1 = 1
        Group2 = 2
    End Enum

    Private state_mainptr As Mainform


    Private WithEvents state_serialport As SerialPort

    ''' <summary>
    ''' The receive handler pushes every received byte here and CommandIssueSynch pops them, which
    ''' is how command replies reach the calling thread.
    ''' </summary>
    Private state_fifo As classFifo
    ''' <summary>
    ''' When both this and state_stream_parseenabled are True, each CR received hands the
    ''' accumulated line to the stream parser.
    ''' </summary>
    Public state_stream_active As Boolean = True
    ''' <summary>
    ''' Also the Monitor lock object shared by comThreadParseStreamedLine and
    ''' LatchStreamPacketWithMonitor.
    ''' </summary>
    Private state_stream_data As New classRadHoundStreamData
    ''' <summary>
    ''' Mapped characters received since the last CR, without LF or form feed; emptied after each
    ''' parse attempt.
    ''' </summary>
    Private state_stream_linebuffer As String
    Public state_stream_parseenabled As Boolean = True


    Private Const SYNC_LEN As Integer = 8
    Private state_syncpattern() As Byte = {43, 43, 43, 13, 10, 32, 62, 32} '"+++<CR><LF> > "
    ''' <summary>
    ''' Number of leading pattern bytes matched so far; any byte that does not match resets it to
    ''' zero.
    ''' </summary>
    Private state_syncpatternindex As Integer = 0
    ''' <summary>
    ''' Set by the receive thread on a full pattern match and cleared by a successfully parsed
    ''' stream packet, so once streaming resumes the next commandSynchronise(False) sends ESC again.
    ''' </summary>
    Public state_syncmatch As Boolean = False
    Public state_packetarrived As Boolean = False

    ''' <summary>
    ''' The nested Stopwatch below, not System.Diagnostics.Stopwatch; it times the sync and stream
    ''' waits in seconds.
    ''' </summary>
    Public state_timer As New Stopwatch

    Public state_comstats As StructComStatistics
    Public state_commanddef As New classCommandDefinition(LEN_COMMAND, LEN_RESPONSE)

    ''' <summary>
    ''' Indexed directly by each received byte, so it has an entry for every value from 0 to 255;
    ''' that entry is the character code appended to the line buffer.
    ''' </summary>
    Private ReadOnly asciimap As Integer() = {9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 10, 9786, 9786, 13, 9786, 9786, _
                                              9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, _
                                              32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, _
                                              48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63, _
                                              64, 65, 66, 67, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, _
                                              80, 81, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91, 92, 93, 94, 95, _
                                              96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 108, 109, 110, 111, _
                                              112, 113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 125, 126, 9786, _
                                              9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, _
                                              9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, _
                                              9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, _
                                              9617, 9618, 9619, 9474, 9786, 9569, 9570, 9558, 9557, 9786, 9786, 9786, 9786, 9786, 9786, 9786, _
                                              9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, _
                                              9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, _
                                              9786, 9786, 9786, 9786, 931, 963, 956, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, _
                                              9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786, 9786}


    Public Sub New(ByVal _mainptr As Mainform)
        state_mainptr = _mainptr
        state_fifo = New classFifo(2048, 500)
        state_serialport = New SerialPort

        With state_serialport
            .BaudRate = 9600
            .DataBits = 8
            .Parity = Parity.None
            .StopBits = StopBits.One
            .Handshake = Handshake.None
            .Encoding = System.Text.Encoding.ASCII
            ' Bounds each blocking Write to one second; PortWrite swallows a write that times out.
            .WriteTimeout = 1000
            .DtrEnable = True
        End With

        ' Starts from the same cleared, closed state that every port change uses.
        ClearStateAndClose()
    End Sub

    'house-keeping at program initilaisation and associated with the closing of a port

    Public Sub ClearStateAndClose()
        state_stream_parseenabled = True
        state_stream_data.Reset()
        state_stream_linebuffer = ""
        state_comstats.ResetStats()
        state_commanddef.ResetAttempts(COM_MAXATTEMPTS)
        ClosePort()
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////
    'connect with a com port


    Public Function PortChange(ByVal newport As Integer) As Boolean

        Try
            ' Closes the port first because SerialPort will not accept a PortName change while it
            ' is open; stream state and statistics are also cleared.
            ClearStateAndClose()
            ' Example: newport 3 gives the name Com3.
            state_serialport.PortName = "Com" + newport.ToString

            Return OpenPort()
        Catch ex As Exception

        End Try

        ' Reached only when clearing, renaming or opening throws.
        Return False

    End Function

    Public Function GetPortName() As String
        Return state_serialport.PortName
    End Function


    Public Function IsPortOpen() As Boolean
        Return state_serialport.IsOpen
    End Function

    Public Function OpenPort() As Boolean

        ' A port that is already open counts as success, so OpenPort can be called before every
        ' write.
        If Not state_serialport.IsOpen Then

            Try
                state_serialport.Open()
                Return True
            Catch ex As Exception
                ' A failed open consumes one attempt from the command budget.
                state_commanddef.AttemptFailureEvent()


                Return False
            End Try

        End If

        Return True

    End Function

    Public Function ClosePort() As Boolean

        If state_serialport.IsOpen Then

            Try
                state_serialport.Close()
                Return True
            Catch ex As Exception
                state_commanddef.AttemptFailureEvent()

                Return False
            End Try

        End If

        Return True

    End Function

    Public Sub PortWrite(ByVal c As Char)
        ' Opens the port on demand; if that fails the character is dropped without notice, and
        ' write errors are dropped too.
        If OpenPort() Then

            Try
                state_serialport.Write(c)
            Catch ex As Exception

            End Try

        End If

    End Sub

    Public Function CtsState() As Boolean

        Try
            ' CtsHolding throws on a closed port, and that case is reported as False.
            Return state_serialport.CtsHolding
        Catch ex As Exception
        End Try
        Return False

    End Function


    Public Function LatchStreamPacketWithMonitor(ByRef latchedpacket As classRadHoundStreamData) As Boolean

        ' Takes the same lock as the parser, so the copy never interleaves with a parse; after one
        ' second without the lock it returns False and leaves latchedpacket untouched.
        If Monitor.TryEnter(state_stream_data, 1000) Then
            latchedpacket.CopyFrom(state_stream_data)
            Monitor.Exit(state_stream_data)
            Return True
        End If

        Return False

    End Function

    Public Function PacketParseResult() As classRadHoundStreamData.enumPacketParseResult
        Return state_stream_data.ParseResult
    End Function

    'atemttempt to obtain a data packet that is part of the streaming output.
    'Get the data from this. Always succeeeds for a complete packet but need to check the validity and only touch last known good until then.
    Private Sub comThreadParseStreamedLine()
        ' If the lock is not obtained within 250 ms, the line buffer is neither parsed nor
        ' cleared, so the next line is appended to it.
        If Monitor.TryEnter(state_stream_data, 250) Then

            If state_stream_data.strParse(state_stream_linebuffer) Then

                'automatically disable this for stream data
                state_syncmatch = False
                state_packetarrived = True
                state_comstats.stream_parsed += 1
            Else
                state_packetarrived = False
                state_comstats.stream_failed += 1
            End If

            ' Cleared whether or not the parse succeeded, so each CR starts a fresh line.
            state_stream_linebuffer = ""

            Monitor.Exit(state_stream_data)

        End If

    End Sub


    Private Sub comThread_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles state_serialport.ErrorReceived


    End Sub


    ''' <summary>
    ''' Runs on the SerialPort's event thread; any exception is swallowed so nothing propagates out
    ''' of the handler.
    ''' </summary>
    Private Sub comThread_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs) Handles state_serialport.DataReceived

        Try

            Dim n As Integer = state_serialport.BytesToRead

            ' One byte count is read once and used for the buffer, the read and the loop; the
            ' extra room means a read of n bytes always fits.
            Dim bytebuf(n + 10) As Byte

            If e.EventType = SerialData.Chars Then

                'Read directly into a string builder as this is reset on instanciation.
                Dim linebuilder As New System.Text.StringBuilder("", n + 20)

                state_serialport.Read(bytebuf, 0, n)

                For i As Integer = 0 To (n - 1)

                    Select Case bytebuf(i)
                        ' Form feed adds ten line breaks to the display text but nothing to the
                        ' stream line.
                        Case 12
                            For j = 1 To 10
                                linebuilder.Append(vbCrLf)
                            Next
                        ' LF is dropped, so a CR LF pair ends a line only once, at the CR.
                        Case 10
                        Case 13
                            linebuilder.Append(vbCrLf)

                            ' Each line is parsed at its own CR, so a chunk that also holds
                            ' the start of the next line keeps that start for the next line.
                            If state_stream_active And state_stream_parseenabled Then
                                comThreadParseStreamedLine()
                            End If
                        Case Else
                            ' Every other byte adds exactly one mapped character to both the parse
                            ' line and the display text.
                            state_stream_linebuffer += ChrW(asciimap(bytebuf(i)))
                            linebuilder.Append(ChrW(asciimap(bytebuf(i))))
                    End Select

                    ' Sync detection sees every byte, CR and LF included, because it runs after
                    ' the Select; example: seven matching pattern bytes followed by a wrong byte
                    ' return the index to 0.
                    If bytebuf(i) = state_syncpattern(state_syncpatternindex) Then
                        state_syncpatternindex += 1
                        If state_syncpatternindex = SYNC_LEN Then
                            state_syncpatternindex = 0
                            state_syncmatch = True
                        End If
                    Else
                        state_syncpatternindex = 0
                    End If


                    ' Every byte also reaches the FIFO in arrival order, for a command waiting in
                    ' CommandIssueSynch.
                    state_fifo.LockPush(bytebuf(i))

                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sends state_commanddef's command and collects its reply; the caller must already have set
    ''' the command bytes, expected count, bytes to ignore and timeout.
    ''' </summary>
    Private Sub CommandIssueSynch()

        Dim timedout As Boolean = False
        Dim localtime As DateTime

        state_commanddef.state_bytesreceived = 0
        state_commanddef.state_lastresult = classCommandDefinition.enumCommandResult.Success

        Try

            OpenPort()

            ' Discards bytes that arrived before the command, such as streamed data, so the reply
            ' starts with the first byte after sending.
            state_fifo.LockClear()

            For i = 0 To (state_commanddef.state_bytestosend - 1)
                PortWrite(Chr(state_commanddef.state_command(i)))
                ' Characters go out one at a time with a 10 ms gap; this time does not count
                ' against the reply timeout, which starts after the loop.
                Thread.Sleep(10)
            Next

            ' The whole buffer is cleared, so a short reply leaves zeros after its last byte.
            Array.Clear(state_commanddef.state_response, 0, LEN_RESPONSE)
            ' With an expected count of 0 the loop below never runs, and the command reports
            ' Success as soon as it has been sent.
            Dim t0 As DateTime = DateTime.Now

            'if exceeds timeout then stop whetehr complete array or nor
            While Not timedout And state_commanddef.state_bytesreceived < state_commanddef.state_bytesexpected

                If state_fifo.LockIsNotEmpty Then
                    Dim b As Byte = state_fifo.LockPop

                    ' Leading bytes up to state_bytestoignore are counted but not stored; example
                    ' with 2 to ignore: bytes 0 and 1 are dropped and byte 2 lands at response(0).
                    If state_commanddef.state_bytesreceived >= state_commanddef.state_bytestoignore Then
                        state_commanddef.state_response(state_commanddef.state_bytesreceived - state_commanddef.state_bytestoignore) = b
                    End If

                    state_commanddef.state_bytesreceived += 1

                End If
                
                localtime = DateTime.Now

                ' If the system clock steps backwards, the start time moves to now so the duration
                ' never goes negative.
                If localtime < t0 Then
                    t0 = localtime
                End If

                state_commanddef.state_duration = localtime.Subtract(t0)

                ' Example: t1000 gives 1000 ms; a reply still short of its count after one second
                ' ends as Timeout, and the bytes already stored are kept.
                If state_commanddef.state_duration.TotalMilliseconds >= state_commanddef.state_timeoutms Then
                    timedout = True
                End If

            End While

            If timedout Then
                state_commanddef.state_lastresult = classCommandDefinition.enumCommandResult.Timeout
            End If

        Catch ex As Exception

            ' Any exception, including one raised while opening, replaces Success or Timeout.
            state_commanddef.state_lastresult = classCommandDefinition.enumCommandResult.ComException

        End Try

        ' Success restores the attempt budget to COM_MAXATTEMPTS; any other result uses one attempt.
        If state_commanddef.LastResult <> classCommandDefinition.enumCommandResult.Success Then
            state_comstats.command_fail += 1

            state_commanddef.AttemptFailureEvent()
        Else
            state_commanddef.ResetAttempts(COM_MAXATTEMPTS)
            state_comstats.command_pass += 1
        End If

    End Sub

    ''' <summary>
    ''' Loads a definition into the shared state_commanddef and runs it at once, without
    ''' synchronising; no reply bytes are skipped on this path.
    ''' </summary>
    Public Function commandGeneric(ByVal _commanddef As structCommandDefinitionBasic) As classCommandDefinition.enumCommandResult

        state_commanddef.state_timeoutms = _commanddef.timeout_ms
        state_commanddef.state_bytesexpected = _commanddef.expected
        state_commanddef.state_bytestoignore = 0

        state_commanddef.createCommandFromString(_commanddef.command)

        CommandIssueSynch()

        Return state_commanddef.LastResult

    End Function

    ''' <summary>
    ''' Returns True at once when a sync match is already recorded and force is False; otherwise it
    ''' sends ESC until the receive thread sees the pattern or about two seconds pass.
    ''' </summary>
    Public Function commandSynchronise(ByVal force As Boolean) As Boolean

        Dim timeout As Double = 2.0
        Dim elapsed As Double = 0

        If force Or Not state_syncmatch Then

            ' Clearing the flag and index first means only a pattern received after these ESCs
            ' counts.
            state_syncmatch = False
            state_syncpatternindex = 0

            state_timer.Start()

            PortWrite(Chr(CHARESC))
            Thread.Sleep(10)

            PortWrite(Chr(CHARESC))
            Thread.Sleep(10)

            PortWrite(Chr(CHARESC))
            Thread.Sleep(50)

            ' The receive thread sets state_syncmatch; each pass resends ESC and then sleeps 50
            ' ms.
            While Not state_syncmatch And elapsed < timeout

                If state_syncmatch Then
                    state_timer.Done()
                    Return True
                End If

                elapsed = state_timer.ElapsedTime

                PortWrite(Chr(CHARESC))
                Thread.Sleep(50)

            End While

            state_timer.Done()
        End If

        ' False here means two seconds passed without the pattern.
        Return state_syncmatch

    End Function

    Public Sub commandPulse()
        PortWrite(ControlChars.Cr)
    End Sub

    Public Function commandStartStream(ByVal wait As Boolean) As Boolean

        ' The composite has no '|', so the whole string is the command with an expected count of
        ' 0, and commandGeneric returns right after sending.
        Dim commanddef As New structCommandDefinitionBasic("<startstream>" & vbCrLf, "s/c", 250)
        Dim elapsed As Double
        Dim timeout As Double

        commandGeneric(commanddef)

        If wait Then

            timeout = 2.0
            elapsed = 0

            ' Raised here so the loop waits for comThreadParseStreamedLine to clear it on the
            ' first successfully parsed packet; True is returned only if that happens within two
            ' seconds.
            state_syncmatch = True

            state_timer.Start()
            While state_syncmatch And elapsed < timeout
                elapsed = state_timer.ElapsedTime
            End While

            Return Not state_syncmatch

        End If

        Return True

    End Function

    Public Function commandTryReadConfigBlock() As classCommandDefinition.enumCommandResult

        Dim result As classCommandDefinition.enumCommandResult = classCommandDefinition.enumCommandResult.SyncFailure
        Dim commanddef As structCommandDefinitionBasic

        ' Without sync no command is sent, and SyncFailure is returned.
        If commandSynchronise(False) Then

            ' The composite yields the command mr/a32/l144/b21, 429 expected bytes and a 1000 ms
            ' timeout.
            commanddef = New structCommandDefinitionBasic("<readconfig>" & vbCrLf, "mr/a32/l144/b21|e429|t1000", 1000)
            result = commandGeneric(commanddef)

            If result = classCommandDefinition.enumCommandResult.Success Then
            End If

            ' Streaming restarts without waiting, whatever the read result.
            commandStartStream(False)
        End If

        Return result

    End Function

    Public Function commandStatsReset(ByVal group As enumNEMOStatsResetGroup) As classCommandDefinition.enumCommandResult

        Dim result As classCommandDefinition.enumCommandResult = classCommandDefinition.enumCommandResult.SyncFailure

        If commandSynchronise(False) Then
            ' Example: Group2 gives l/r2|e31|t250, a 31-byte reply expected within 250 ms.
            Dim str As String = "l/r" & group & "|e31|t250"
            Dim commanddef As New structCommandDefinitionBasic("<resetstats>" & vbCrLf, str, 250)
            result = commandGeneric(commanddef)
            commandStartStream(False)
        End If

        Return result

    End Function

    Public Function commandSetUID(ByVal _uid As Integer) As classCommandDefinition.enumCommandResult


        Dim result As classCommandDefinition.enumCommandResult = classCommandDefinition.enumCommandResult.SyncFailure

        If commandSynchronise(False) Then
            ' Example: UID 7 gives c/f3/v7 with 78 expected bytes; unlike the stats and config
            ' commands, streaming is not restarted afterwards.
            Dim str As String = "c/f3/v" & _uid & "|e78|t250"
            Dim commanddef As New structCommandDefinitionBasic("<setUID:" & _uid & ">" & vbCrLf, str, 250)
            result = commandGeneric(commanddef)
        End If

        Return result

    End Function

    Public Function commandSetDescription(ByVal _description As String) As classCommandDefinition.enumCommandResult


        Dim result As classCommandDefinition.enumCommandResult = classCommandDefinition.enumCommandResult.SyncFailure

        If commandSynchronise(False) Then
            ' The composite is split on '|', so a '|' inside the description starts a new field
            ' and shortens the command.
            Dim str As String = "c/f2/v" & _description & "|e78|t250"
            Dim commanddef As New structCommandDefinitionBasic("<setDescription:" & _description & ">" & vbCrLf, str, 250)
            result = commandGeneric(commanddef)
        End If

        Return result

    End Function


    ''' <summary>
    ''' Measures intervals in seconds with the Windows performance counter; an _end of 0 marks a
    ''' running measurement.
    ''' </summary>
    Public Class Stopwatch

        Private _start As Long
        Private _end As Long
        Private _freq As Long
        Private _overhead As Long
        Private _desc As String

        Public Sub New()
            Me.New("")
        End Sub

        ''' <summary>
        ''' Two back-to-back counter reads give the cost of one call; that cost is kept in _overhead
        ''' and subtracted from every result, and a zero API return raises StopwatchException.
        ''' </summary>
        Public Sub New(ByVal description As String)

            If QueryPerformanceCounter(_start) = 0 Then
                Throw New StopwatchException
            End If

            If QueryPerformanceCounter(_end) = 0 Then
                Throw New StopwatchException
            End If

            _overhead = _end - _start

            Me.Start(description)

        End Sub

        Public Overloads Sub Start(Optional ByVal description As String = "")

            _desc = description
            ' The frequency is read on each Start, which the constructor also calls, so _freq is
            ' set before any ElapsedTime.
            QueryPerformanceFrequency(_freq)
            _end = 0

            If QueryPerformanceCounter(_start) = 0 Then
                Throw New StopwatchException
            End If


        End Sub

        Public Overloads Function Done() As Double

            If QueryPerformanceCounter(_end) = 0 Then
                Throw New StopwatchException
            End If

            ' Returns the seconds from Start to this call.
            Return ElapsedTime()

        End Function

        Public Overloads Function ElapsedTime() As Double

            Dim temp As Long

            ' While running, the current counter is used; after Done, the latched end is used.
            ' Example: 3,000,010 ticks minus 10 overhead at 10,000,000 per second gives 0.3 s.
            If _end = 0 Then
                If QueryPerformanceCounter(temp) = 0 Then
                    Throw New StopwatchException
                End If
                Return (temp - _start - _overhead) / _freq

            End If

            Return (_end - _start - _overhead) / _freq

        End Function


        Public Sub ReportToConsole()

            ' A running watch is stopped first, so reporting also ends the measurement.
            If _end = 0 Then
                Me.Done()
            End If
            Console.WriteLine(_desc & " ({0} seconds)", Me.ElapsedTime)

        End Sub

        Public Class StopwatchException

            Inherits ApplicationException 'or specific type

            Public Overrides ReadOnly Property Message() As String
                Get
                    Return "Stopwatch: QueryPerformanceCounter[Kernel32] returned 0"
                End Get
            End Property

        End Class


        ''' <summary>
        ''' Both return nonzero on success and write their value through the ByRef argument.
        ''' </summary>
        Public Declare Function QueryPerformanceCounter Lib "Kernel32" (ByRef X As Long) As Short
        Public Declare Function QueryPerformanceFrequency Lib "Kernel32" (ByRef X As Long) As Short

    End Class


End Class
