' Stand-in for System.Speech.Recognition, which these machines lack (it is Windows-only). The
' default audio device is the program's standard input: each line is one utterance, recognised
' when it is a phrase of a grammar loaded at that moment. Events are raised on the
' synchronisation context the engine was created on, as the real engine does.
Imports System.Threading

Namespace System.Speech.Recognition

    Public Enum RecognizeMode
        [Single]
        Multiple
    End Enum

    Public Enum AudioState
        Stopped
        Silence
        Speech
    End Enum

    Public Enum AudioSignalProblem
        None
        NoSignal
    End Enum

    Public Class Choices
        Friend ReadOnly Phrases As New List(Of String)

        Public Sub New()
        End Sub

        Public Sub New(ByVal ParamArray phrases As String())
            Add(phrases)
        End Sub

        Public Sub Add(ByVal ParamArray phrases As String())
            Me.Phrases.AddRange(phrases)
        End Sub
    End Class

    Public Class GrammarBuilder
        Friend ReadOnly Phrases As List(Of String)
        Public Property Culture As Globalization.CultureInfo

        Public Sub New(ByVal alternateChoices As Choices)
            Phrases = New List(Of String)(alternateChoices.Phrases)
        End Sub
    End Class

    Public Class Grammar
        Friend ReadOnly Phrases As List(Of String)

        Public Sub New(ByVal builder As GrammarBuilder)
            Phrases = builder.Phrases
        End Sub
    End Class

    Public Class RecognitionResult
        Public ReadOnly Property Text As String
        Public ReadOnly Property Confidence As Single

        Friend Sub New(ByVal text As String, ByVal confidence As Single)
            Me.Text = text
            Me.Confidence = confidence
        End Sub
    End Class

    Public Class RecognitionEventArgs
        Inherits EventArgs
        Public ReadOnly Property Result As RecognitionResult

        Friend Sub New(ByVal result As RecognitionResult)
            Me.Result = result
        End Sub
    End Class

    Public Class SpeechRecognizedEventArgs
        Inherits RecognitionEventArgs

        Friend Sub New(ByVal result As RecognitionResult)
            MyBase.New(result)
        End Sub
    End Class

    Public Class RecognizerUpdateReachedEventArgs
        Inherits EventArgs
        Public ReadOnly Property UserToken As Object

        Friend Sub New(ByVal userToken As Object)
            Me.UserToken = userToken
        End Sub
    End Class

    Public Class AudioSignalProblemOccurredEventArgs
        Inherits EventArgs
        Public ReadOnly Property AudioSignalProblem As AudioSignalProblem
    End Class

    Public Class SpeechRecognitionEngine

        ' One reader of standard input serves every engine, as one microphone would.
        Private Shared ReadOnly listeners As New List(Of SpeechRecognitionEngine)
        Private Shared reader As Thread

        Private ReadOnly context As SynchronizationContext = SynchronizationContext.Current
        Private ReadOnly grammars As New List(Of Grammar)
        Private listening As Boolean

        Public Event SpeechRecognized As EventHandler(Of SpeechRecognizedEventArgs)
        Public Event RecognizerUpdateReached As EventHandler(Of RecognizerUpdateReachedEventArgs)
        Public Event AudioSignalProblemOccurred As EventHandler(Of AudioSignalProblemOccurredEventArgs)

        Public ReadOnly Property AudioState As AudioState
            Get
                Return If(listening, AudioState.Silence, AudioState.Stopped)
            End Get
        End Property

        ''' <summary>
        ''' Always 0 in this stub, unlike the real engine, where AudioLevel follows the input level
        ''' from 0 to 100.
        ''' </summary>
        Public ReadOnly Property AudioLevel As Integer
            Get
                Return 0
            End Get
        End Property

        Public Sub SetInputToDefaultAudioDevice()
            SyncLock listeners
                listeners.Add(Me)
                If reader Is Nothing Then
                    reader = New Thread(AddressOf ReadStandardInput)
                    reader.IsBackground = True
                    reader.Start()
                End If
            End SyncLock
        End Sub

        Private Shared Sub ReadStandardInput()
            Dim line As String = Console.In.ReadLine()
            While line IsNot Nothing
                SyncLock listeners
                    For Each engine In listeners
                        engine.Hear(line.Trim())
                    Next
                End SyncLock
                line = Console.In.ReadLine()
            End While
            ' The input has ended; the next engine to set its input reads it anew.
            SyncLock listeners
                reader = Nothing
            End SyncLock
        End Sub

        Private Sub Hear(ByVal phrase As String)
            SyncLock grammars
                If Not listening OrElse Not grammars.Exists(Function(g) g.Phrases.Contains(phrase)) Then Return
            End SyncLock
            ' Every recognition here has confidence 1.0 and the whole line as its text; the real
            ' engine scores each result.
            Raise(Sub() RaiseEvent SpeechRecognized(Me, New SpeechRecognizedEventArgs(New RecognitionResult(phrase, 1.0F))))
        End Sub

        Private Sub Raise(ByVal handler As Action)
            If context Is Nothing Then
                handler()
            Else
                context.Post(Sub(state) handler(), Nothing)
            End If
        End Sub

        Public Sub LoadGrammar(ByVal grammar As Grammar)
            SyncLock grammars
                grammars.Add(grammar)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Loads at once and raises no LoadGrammarCompleted, unlike the real engine, which loads in
        ''' the background and raises that event.
        ''' </summary>
        Public Sub LoadGrammarAsync(ByVal grammar As Grammar)
            LoadGrammar(grammar)
        End Sub

        Public Sub UnloadAllGrammars()
            SyncLock grammars
                grammars.Clear()
            End SyncLock
        End Sub

        Public Sub RequestRecognizerUpdate(ByVal userToken As Object)
            Raise(Sub() RaiseEvent RecognizerUpdateReached(Me, New RecognizerUpdateReachedEventArgs(userToken)))
        End Sub

        ''' <summary>
        ''' The mode is ignored and recognition goes on until cancelled, whereas the real engine
        ''' stops after one result in Single mode.
        ''' </summary>
        Public Sub RecognizeAsync(ByVal mode As RecognizeMode)
            If listening Then Throw New InvalidOperationException("Recognition is already running.")
            listening = True
        End Sub

        Public Sub RecognizeAsyncCancel()
            listening = False
        End Sub

    End Class

End Namespace
