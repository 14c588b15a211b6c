''' <summary>
''' Holds one command's text, expected reply length and timeout, unpacked from a composite string of
''' the form command|eN|tN. The constructors clear the fields, store the timeout and then let
''' TryUnpackCommand override the command, count and timeout; when no name is given, the unpacked
''' command becomes the name.
''' </summary>
Public Structure structCommandDefinitionBasic
    Public name As String
    Public command As String
  
    Public expected As Integer
    Public timeout_ms As Integer

    Public Sub New(ByVal _name As String, ByVal _composite As String, ByVal _timeout_ms As Integer)
        init(_name, _composite, _timeout_ms)
    End Sub

    Public Sub New(ByVal _composite As String, ByVal _timeout_ms As Integer)
        init(Nothing, _composite, _timeout_ms)
    End Sub

    Private Sub init(ByVal _name As String, ByVal _composite As String, ByVal _timeout_ms As Integer)

        command = ""
        expected = 0

        timeout_ms = _timeout_ms

        TryUnpackCommand(_composite)

        If _name IsNot Nothing Then
            name = _name
        Else
            name = command
        End If

    End Sub

    Public Sub TryUnpackCommand(ByVal _composite As String)

        Dim i As Integer
        Dim values() As String

        Try
            values = _composite.Split("|"c)

            ' Without a '|', the whole string is the command and no reply is expected.
            If values.Count > 1 Then

                command = values(0)

                For i = 1 To (values.Count - 1)
                    ' Each field is keyed by its first letter, and letters other than e and t are
                    ' ignored.
                    Select Case values(i)(0)
                        Case "e"c
                            expected = Integer.Parse(values(i).Substring(1))
                        Case "t"c
                            timeout_ms = Integer.Parse(values(i).Substring(1))
                    End Select
                Next i

            Else
                command = _composite
                expected = 0
            End If

        Catch ex As Exception
            ' An empty field or bad number falls back to the whole composite as the command; a
            ' timeout parsed before the failure is kept.
            command = _composite
            expected = 0
        End Try

    End Sub

End Structure
