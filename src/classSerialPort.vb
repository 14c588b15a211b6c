Imports System.IO.Ports

''' <summary>
''' Wraps one serial port. Bytes received on the port's DataReceived thread are queued in
''' state_fifo, and sendByteCommand reads its reply from that queue.
''' </summary>
Public Class classSerialPort

    Dim WithEvents state_serialport As System.IO.Ports.SerialPort

    Public state_comsettings As struct_comsettings
    Public Property comsettings() As struct_comsettings
        Get
            Return state_comsettings
        End Get
        Set(ByVal value As struct_comsettings)
            state_comsettings = value
            ' An open port takes no new name, so it is closed for the change and opened again.
            Dim wasOpen As Boolean = state_serialport.IsOpen
            If wasOpen Then disconnect()
            updateSerialPortSettings()
            If wasOpen Then connect()
        End Set
    End Property

    Public Sub New(ByVal comsettings As struct_comsettings)
        state_comsettings = comsettings
        state_serialport = New SerialPort
        state_fifo = New classFifo(2048, 500)
        state_lastresult = RESULT_NONE
        updateSerialPortSettings()
    End Sub

    Private Sub updateSerialPortSettings()
        ' portno is added to the text "COM", so a portno of 3 opens "COM3".
        state_serialport.PortName = "COM" & state_comsettings.portno
        state_serialport.BaudRate = state_comsettings.baud
        state_serialport.DataBits = 8
        state_serialport.Parity = IO.Ports.Parity.None
        state_serialport.StopBits = IO.Ports.StopBits.One
        state_serialport.Handshake = IO.Ports.Handshake.None
        state_serialport.Encoding = System.Text.Encoding.ASCII
        state_serialport.WriteTimeout = 100
        state_serialport.RtsEnable = False
        ' While the port is closed, DTR is set high and RTS low. connect reverses both once the
        ' port is open.
        state_serialport.DtrEnable = True
    End Sub

    ' -----------------------------------------------------
    '  returns result string of last major operation
    ' -----------------------------------------------------
    Public Const RESULT_NONE As Integer = 0
    Public Const RESULT_PORTNOTAVAIL As Integer = 1
    Public Const RESULT_PORTOPENFAIL As Integer = 2
    Public Const RESULT_PORTOPENEDOK As Integer = 3
    Public Const RESULT_PORTCLOSEDOK As Integer = 4
    Public Const RESULT_PORTCLOSEFAIL As Integer = 5
    Public Const RESULT_COMMAND_TIMEOUT As Integer = 6
    Public Const RESULT_COMMAND_OK As Integer = 7
    Dim state_lastresult As Integer
    Public Function lastResultString() As String
        Select Case state_lastresult
            Case RESULT_NONE
                lastResultString = "No Result"
            Case RESULT_PORTNOTAVAIL
                lastResultString = "Invalid Com Port Number"
            Case RESULT_PORTOPENFAIL
                lastResultString = "Failed to Open Port"
            Case RESULT_PORTOPENEDOK
                lastResultString = "Port Opened Successfully"
            Case RESULT_PORTCLOSEDOK
                lastResultString = "Port Closed Successfully"
            Case RESULT_PORTCLOSEFAIL
                lastResultString = "Failed to Close Port"
            Case RESULT_COMMAND_TIMEOUT
                lastResultString = "Byte Command Timed Out"
            Case RESULT_COMMAND_OK
                lastResultString = "Expected # Chars Received"
            Case Else
                lastResultString = "Result Undefined"
        End Select
    End Function

    ' -----------------------------------------------------
    '  opens serial port according to com settings
    '   returns whether port open (true/false)
    ' -----------------------------------------------------
    Public Function connect() As Boolean
        Try
            If state_serialport.IsOpen = False Then
                state_serialport.Open()
                ' These lines run only when this call opened the port. A port that was already
                ' open keeps its current line states.
                state_serialport.RtsEnable = True
                state_serialport.DtrEnable = False
            End If
            state_lastresult = RESULT_PORTOPENEDOK
        Catch ex As Exception
            state_lastresult = RESULT_PORTOPENFAIL
        End Try
        ' Returns the port's actual state rather than the result code, so the caller can check
        ' this value alone.
        Return state_serialport.IsOpen
    End Function

    ' -----------------------------------------------------
    '  closes serial port 
    '   returns whether port open (true/false)
    '   normally returns false
    ' -----------------------------------------------------
    Public Function disconnect() As Boolean
        Try
            If state_serialport.IsOpen = True Then
                state_serialport.Close()
            End If
            state_lastresult = RESULT_PORTCLOSEDOK
        Catch ex As Exception
            state_lastresult = RESULT_PORTCLOSEFAIL
        End Try
        Return state_serialport.IsOpen
    End Function

    Public Sub PortWrite(ByVal b As Byte)
        If state_serialport.IsOpen = True Then
            Try
                state_serialport.Write(New Byte() {b}, 0, 1)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ' -----------------------------------------------------
    '  sendByteCommand
    '   sends bytes contained in command out the serial port
    '   waits until no-response-timeout or until expected
    '    no. of chars read in
    '  returns:
    '   tot no of chars read
    '   bytes in response
    '   last result string
    '   time duration of byte command ne response
    ' -----------------------------------------------------
    Public Function sendByteCommand(ByVal command() As Byte, ByRef response() As Byte, ByVal timeoutMs As Integer, ByRef duration As TimeSpan, ByVal expected As Integer) As Integer

        Dim first As DateTime
        Dim current As DateTime
        Dim i As Integer
        Dim commandcount As Integer
        Dim responsecount As Integer
        Dim doneflag As Boolean

        first = DateTime.Now
        current = DateTime.Now
        doneflag = False
        responsecount = 0

        ' Empties the queue and the driver buffers before sending, so leftover bytes from an
        ' earlier exchange are not read as this reply.
        state_fifo.LockClear()
        state_serialport.DiscardInBuffer()
        state_serialport.DiscardOutBuffer()

        ' RTS is held high only while the command bytes are written, and dropped before the reply
        ' is awaited.
        state_serialport.RtsEnable = True

        ' command(1) gives the number of bytes after a two-byte header. For example, command(1)=3
        ' sends bytes 0 to 4. The command array must hold at least command(1)+2 bytes.
        commandcount = command(1) + 2

        For i = 0 To (commandcount - 1)
            PortWrite(command(i))
        Next

        state_serialport.RtsEnable = False

        ' This loop polls without sleeping. The response array must have room for at least the
        ' expected number of bytes.
        Do While doneflag = False And responsecount < expected
            ' Wait for valid response (with max. duration timeoutMs) or until
            ' number of chars received matches number of chars expected
            If state_fifo.LockIsEmpty() = False Then
                response(responsecount) = state_fifo.LockPop
                responsecount = responsecount + 1
            End If
            current = DateTime.Now
            ' If the clock steps backwards, the start time is reset so the duration never goes
            ' negative.
            If current < first Then first = current
            duration = current.Subtract(first)
            ' The timeout counts from before the send, so time spent writing is included.
            If duration.TotalMilliseconds >= timeoutMs Then
                state_lastresult = RESULT_COMMAND_TIMEOUT
                doneflag = True
            End If
        Loop

        ' Reports OK only when all expected bytes arrived before the timeout.
        If doneflag = False Then state_lastresult = RESULT_COMMAND_OK
        ' On timeout, this returns the partial count, and the bytes received so far stay in
        ' response.
        Return responsecount

    End Function

    ''' <summary>
    ''' This queue is filled by the DataReceived thread and emptied by the caller, so every access
    ''' goes through the Lock methods.
    ''' </summary>
    Dim state_fifo As classFifo

    ' -----------------------------------------------------
    '  com port error detected
    '  ignore
    ' -----------------------------------------------------
    Private Sub comThread_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles state_serialport.ErrorReceived

    End Sub

    ' -----------------------------------------------------
    '  com port data received
    '  get serial port state_serialport
    '   read in serial state_serialport bytes available
    '  push read bytes into current fifo
    ' -----------------------------------------------------
    Private Sub comThread_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles state_serialport.DataReceived
        Dim inbuffer() As Byte
        Dim i As Integer
        Dim tot As Integer
        Try
            ' BytesToRead is read once. Only that many bytes are read and pushed, and any later
            ' arrivals wait for the next event.
            tot = state_serialport.BytesToRead
            ReDim inbuffer(0 To tot + 10)
            Select Case e.EventType
                ' An Eof event's bytes, the end-of-file byte among them, are read the same way.
                Case IO.Ports.SerialData.Chars, IO.Ports.SerialData.Eof
                    ' read input buffer
                    ' then push bytes into input fifo
                    state_serialport.Read(inbuffer, 0, tot)
                    For i = 0 To (tot - 1)
                        state_fifo.LockPush(inbuffer(i))
                    Next
                Case Else
                    Exit Sub
            End Select
        Catch exp As Exception
        End Try
    End Sub

End Class

Public Structure struct_comsettings
    Public portno As Integer
    Public baud As Integer
End Structure
