' Stand-in for the ratemeter and its serial line, which these machines lack (Mono's SerialPort
' cannot open a pseudo-terminal and never raises DataReceived). The port opens when a text file
' named as the port (Com1 for ComPort 1) is in the working folder. While it is open, once a
' second it sends the status packet the ratemeter would, built from that file's values:
'   counts=<gross count rate in cps>  general=<flags>  fault=<flags>  overrange=<flags>  cts=<1, or 0 for hands present>
' one "name=value" a line. Written characters are dropped; removing the file closes the port.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading

Namespace Global

    Public Class SerialPort
        Inherits System.IO.Ports.SerialPort

        Private ReadOnly received As New List(Of Byte)
        Private running As Boolean
        Private counter As Byte

        Public Shadows Event DataReceived As SerialDataReceivedEventHandler

        ''' <summary>
        ''' The port files in the working folder, named as Windows names its ports.
        ''' </summary>
        Public Shared Shadows Function GetPortNames() As String()
            Return Directory.GetFiles(".", "Com*").Select(Function(f) Path.GetFileName(f)).Where(Function(f) f.Length > 3 AndAlso f.Substring(3).All(AddressOf Char.IsDigit)).ToArray()
        End Function

        Public Shadows ReadOnly Property IsOpen As Boolean
            Get
                Return running
            End Get
        End Property

        Public Shadows Sub Open()
            If running Then Throw New InvalidOperationException("The port is already open.")
            If Not File.Exists(PortName) Then Throw New IOException("The port '" & PortName & "' does not exist.")
            running = True
            Dim sender As New Thread(AddressOf SendPackets)
            sender.IsBackground = True
            sender.Start()
        End Sub

        Public Shadows Sub Close()
            running = False
        End Sub

        Public Shadows ReadOnly Property CtsHolding As Boolean
            Get
                If Not running Then Throw New InvalidOperationException("The port is closed.")
                Return ReadPortFile().Item("cts") <> 0
            End Get
        End Property

        Public Shadows ReadOnly Property BytesToRead As Integer
            Get
                SyncLock received
                    Return received.Count
                End SyncLock
            End Get
        End Property

        Public Shadows Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            SyncLock received
                count = Math.Min(count, received.Count)
                received.CopyTo(0, buffer, offset, count)
                received.RemoveRange(0, count)
            End SyncLock
            Return count
        End Function

        Public Shadows Sub Write(ByVal text As String)
            If Not running Then Throw New InvalidOperationException("The port is closed.")
        End Sub

        Private Function ReadPortFile() As Dictionary(Of String, Double)
            Dim values As New Dictionary(Of String, Double) From {{"counts", 0}, {"general", 0}, {"fault", 0}, {"overrange", 0}, {"cts", 1}}
            Try
                ' Shared for writing, so that the port file can be rewritten while it is read.
                Using reader As New StreamReader(New FileStream(PortName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete))
                    For Each line In reader.ReadToEnd().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                        Dim parts() As String = line.Split("="c)
                        If parts.Length = 2 Then values(parts(0).Trim().ToLower()) = Double.Parse(parts(1), Globalization.CultureInfo.InvariantCulture)
                    Next
                End Using
            Catch ex As Exception
            End Try
            Return values
        End Function

        ''' <summary>
        ''' Stream version 1: the 155 hex characters that classRadHoundStreamData.strParse reads,
        ''' then two characters, the CRC16 of the 155, one character, and CR LF.
        ''' </summary>
        Private Function Packet(ByVal values As Dictionary(Of String, Double)) As String
            Dim rate As String = BitConverter.ToUInt32(BitConverter.GetBytes(CSng(values("counts"))), 0).ToString("X8")
            counter = CByte((counter + 1) Mod 256)
            Dim payload As String = "1" & "1" & "01" & "0001" & "0" & "2" & "0" & counter.ToString("X2") &
                CByte(values("general")).ToString("X2") & CByte(values("fault")).ToString("X2") & CByte(values("overrange")).ToString("X2") &
                "00" & "00" & "0000" &
                rate & rate & "01" & "01" & "00" &
                New String("0"c, 22 * 4) & New String("0"c, 16) & "00"
            Return payload & " [" & WindowsApplication1.moduleStringBox.StringBoxCRC16String(payload).ToString("X4") & "]" & vbCrLf
        End Function

        Private Sub SendPackets()
            While running
                Thread.Sleep(1000)
                If Not File.Exists(PortName) Then
                    running = False
                ElseIf running Then
                    SyncLock received
                        received.AddRange(Text.Encoding.ASCII.GetBytes(Packet(ReadPortFile())))
                    End SyncLock
                    Dim args = CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs)
                    RaiseEvent DataReceived(Me, args)
                End If
            End While
        End Sub

    End Class

End Namespace
