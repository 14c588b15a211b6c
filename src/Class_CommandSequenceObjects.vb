' Models one command exchange as a fixed-size byte buffer for the outgoing command and one for the
' reply, with counters for bytes to send, ignore and expect, and the outcome of the latest
' attempt. Read-only properties carrying Description and Category attributes expose the public
' state fields as display text, rendering bytes as printable strings and the duration as hours,
' minutes, seconds and milliseconds. A caller sizes the buffers through the constructor, fills the
' command with createCommandFromString, calls ResetAttempts before issuing, then calls
' AttemptFailureEvent after each failure until AttemptsAllFailed returns true. A separate
' structure tallies pass and fail counts across commands and parsed streams.
Imports System.ComponentModel
Public Class classCommandDefinition

    '--- Fields ---

    Private state_commandlen As Integer
    Private state_responselen As Integer

    Private Const PROPERTYGROUP_GENERAL As String = "01 General"
    Private Const FIELD_DESC_COMMAND As String = "command string"
    Private Const FIELD_DESC_RESPONSE As String = "response string"
    Private Const FIELD_DESC_BYTESTOSEND As String = "total number of bytes to send"
    Private Const FIELD_DESC_BYTESTOIGNORE As String = "total number of bytes to ignore"
    Private Const FIELD_DESC_BYTESEXPECTED As String = "total number of bytes expected"
    Private Const FIELD_DESC_TIMEOUT_MS As String = "timeout for command (ms)"
    Private Const FIELD_DESC_LASTRESULT As String = "last result"
    Private Const FIELD_DESC_BYTESRECEIVED As String = "bytes received"
    Private Const FIELD_DESC_DURATION As String = "duration of last issue attempt"
    Private Const FIELD_DESC_ATTEMPTS As String = "attempts"

    'COMMAND INPUTS (Load on Config):

    <Description(FIELD_DESC_COMMAND), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property TheCommand() As String
        Get
            Return strBuildFromByteArray(state_command)
        End Get
    End Property

    Public state_command() As Byte 'raw command string to issue to buffer.

    <Description(FIELD_DESC_RESPONSE), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property TheResponse() As String
        Get
            Return strBuildFromByteArray(state_response)
        End Get
    End Property

    Public state_response() As Byte  'string of all characters returned in the order received.  len <= 255.

    <Description(FIELD_DESC_BYTESTOSEND), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property TotalBytesToSend() As Integer
        Get
            Return state_bytestosend
        End Get
    End Property

    Public state_bytestosend As Integer

    <Description(FIELD_DESC_BYTESTOIGNORE), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property TotalBytesToIgnore() As Integer
        Get
            Return state_bytestoignore
        End Get
    End Property

    Public state_bytestoignore As Integer

    <Description(FIELD_DESC_BYTESEXPECTED), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property TotalBytesExpected() As Integer
        Get
            Return state_bytesexpected
        End Get
    End Property

    Public state_bytesexpected As Integer

    <Description(FIELD_DESC_TIMEOUT_MS), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property TimeoutMS() As Integer
        Get
            Return state_timeoutms
        End Get
    End Property

    Public state_timeoutms As Integer

    'COMMAND OUTPUTS (Updated after Command Execution Attempts):

    <Description(FIELD_DESC_LASTRESULT), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property LastResult() As enumCommandResult
        Get
            Return state_lastresult
        End Get
    End Property

    Public state_lastresult As enumCommandResult

    Public Enum enumCommandResult
        Unknown = 0
        Success = 1
        ComException = 2
        Timeout = 3
        ValidationFailure = 4
        SyncFailure = 5
    End Enum

    <Description(FIELD_DESC_BYTESRECEIVED), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property BytesReceived() As Integer
        Get
            Return state_bytesreceived
        End Get
    End Property

    Public state_bytesreceived As Integer

    <Description(FIELD_DESC_DURATION), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property ReceiveDuration() As String
        Get
            Return strDuration(state_duration)
        End Get
    End Property

    Public state_duration As TimeSpan

    <Description(FIELD_DESC_ATTEMPTS), Category(PROPERTYGROUP_GENERAL)> _
    Public ReadOnly Property Attempts() As String
        Get
            ' Because state_attemptfail is a Boolean, the text in brackets is True or False, for
            ' example "2 of 3 (False)".
            Return state_attempt.ToString & " of " & state_attempts.ToString & _
                " (" & state_attemptfail & ")"
        End Get
    End Property

    Public state_attempt As Integer
    Public state_attempts As Integer
    Public state_attemptfail As Boolean

    '--- Public Methods ---

    Public Sub New(ByVal size_command As Integer, ByVal size_response As Integer)
        state_commandlen = size_command
        state_responselen = size_response
        ' Upper bound is size minus one, so a size of 0 gives an empty array, which
        ' strBuildFromByteArray then shows as "<empty>".
        ReDim Preserve state_command(state_commandlen - 1)
        ReDim Preserve state_response(state_responselen - 1)
    End Sub

    ''' <summary>
    ''' Must run before each series of attempts so that AttemptFailureEvent compares against the new
    ''' limit and the failure flag starts cleared.
    ''' </summary>
    Public Sub ResetAttempts(ByVal attempts As Integer)
        state_attempt = 0
        state_attempts = attempts
        state_attemptfail = False
    End Sub

    Public Function AttemptMessage() As String
        ' Shows the attempt about to be made as one-based: after one failure with 3 allowed this
        ' gives "(2 of 3)".
        AttemptMessage = "(" & state_attempt + 1 & " of " & state_attempts & ")"
    End Function

    Public Sub AttemptFailureEvent()
        state_attempt += 1
        ' With 3 allowed, successive failures move the counter to 1, 2 and 3, and the third sets
        ' the flag. With 0 allowed, the first failure sets it, and the counter is clamped back to
        ' 0.
        If state_attempt >= state_attempts Then
            state_attempt = state_attempts
            state_attemptfail = True
        End If
    End Sub

    Public Function AttemptsAllFailed() As Boolean
        Return state_attemptfail
    End Function

    '--- Private Methods ---

    Private Function strBuildFromByteArray(ByVal bytearray() As Byte) As String

        Dim str As String = ""
        Dim ndx As Integer = 0

        If bytearray.Count = 0 Then
            str = "<empty>"
        Else
            ' Stops at the first zero byte, so the zero-filled tail of a buffer is not shown, and
            ' a buffer whose first byte is zero yields an empty string rather than "<empty>".
            While (ndx < bytearray.Count AndAlso bytearray(ndx) > 0)
                Dim b As Byte = bytearray(ndx)
                ' Bytes 32 through 127 appear as characters. Any other byte appears as three
                ' decimal digits in angle brackets, so a carriage return shows as "<013>".
                If b > 31 And b < 128 Then
                    str += ChrW(b)
                Else
                    str += "<" & b.ToString("000") & ">"
                End If
                ndx += 1
            End While
        End If

        Return str

    End Function

    Private Function strDuration(ByVal ts As TimeSpan) As String

        ' Days are not included, and milliseconds are padded only to two digits, so 5 ms shows as
        ' "05" while 250 ms shows as "250".
        strDuration = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00") & ":" & _
            ts.Seconds.ToString("00") & "." & ts.Milliseconds.ToString("00")

    End Function

    Public Function strTryGrabBitOfResponse(ByVal start As Integer, ByVal len As Integer) As String

        Dim s As String = ""
        Dim ndx As Integer

        Try
            ' Reads len bytes starting at start. An index outside the response buffer throws, and
            ' the catch then returns an empty string, discarding any characters already collected.
            For ndx = start To start + (len - 1)
                Select Case state_response(ndx)
                    Case 10 'new line
                        s = s & ControlChars.Lf
                    Case 13 'carriage return
                        s = s & ControlChars.Cr
                    Case Else
                        s = s & ChrW(state_response(ndx))
                End Select
            Next
        Catch ex As Exception
            s = ""
        End Try

        Return s

    End Function

    Public Sub createCommandFromString(ByVal strcommand As String)

        'Transforms strcommand into useable command byte buffer

        Array.Clear(state_command, 0, state_commandlen)
        ' Truncates so the text plus the carriage return leaves at least one zero byte. With a
        ' buffer of 8, at most 6 characters are kept, giving 7 bytes to send.
        If (strcommand.Length > (state_commandlen - 2)) Then
            strcommand = strcommand.Substring(0, state_commandlen - 2)
        End If
        state_bytestosend = 0
        For Each c In strcommand
            state_command(state_bytestosend) = Asc(c)
            state_bytestosend += 1
        Next
        ' Terminates the command with a carriage return that is counted in state_bytestosend, so
        ' "ab" becomes bytes 97, 98 and 13 with a count of 3.
        state_command(state_bytestosend) = 13
        state_bytestosend += 1

    End Sub

End Class

Public Structure StructComStatistics

    Public command_pass As Integer
    Public command_fail As Integer
    Public stream_parsed As Integer
    Public stream_failed As Integer

    Public Sub ResetStats()
        command_fail = 0
        command_pass = 0
        stream_parsed = 0
        stream_failed = 0
    End Sub

    Public Function strComErrorStats() As String

        ' The guard avoids dividing by zero. The result gives failed over parsed and then the
        ' success rate, so 2 failures in 50 gives "2/50 (96.0%)".
        If stream_parsed > 0 Then
            strComErrorStats = stream_failed & "/" & stream_parsed & " (" & _
                                                       ((1 - (stream_failed / stream_parsed)) * 100).ToString("0.0") & "%)"
        Else
            ' When nothing has been parsed yet, the result reads as full success instead of an
            ' undefined rate.
            strComErrorStats = "0/0 (100.0%)"
        End If
    End Function


End Structure
