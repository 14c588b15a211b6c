Imports System.Speech.Recognition

''' <summary>
''' Wraps a speech recognition engine that listens continuously and raises SpeechEvent for results
''' at or above a confidence threshold. The constructor binds the engine to the default microphone,
''' loads a grammar of the single word start and begins listening. Recognise swaps the phrase list
''' while running by storing the new grammar in gram and requesting an update, which
''' ServiceRecogniser loads once the engine pauses.
''' </summary>
Public Class SpeechRecogniser
    Public confidencelevelRequired As Single
    Private rec As New SpeechRecognitionEngine
    Private gram As Grammar
    ''' <summary>
    ''' Holds the last audio signal problem reported by the engine, and is cleared after each
    ''' accepted recognition.
    ''' </summary>
    Public AudioProb As String = ""
    Public ReadOnly Property AudioProblem As String
        Get
            Return AudioProb
        End Get
    End Property
    Public ReadOnly Property AudioState As String
        Get
            Return rec.AudioState.ToString
        End Get
    End Property
    Public ReadOnly Property AudioLevel As Integer
        Get
            Return rec.AudioLevel
        End Get
    End Property

    Private Sub ServiceAudioProblem(ByVal sender As Object, ByVal e As AudioSignalProblemOccurredEventArgs)
        AudioProb = e.AudioSignalProblem.ToString
    End Sub

    Private Sub SpeechRecognisedHandler(ByVal sender As Object, ByVal e As RecognitionEventArgs)
        ' With a threshold of 0.5, a result of 0.45 confidence is dropped and one of 0.5 or higher
        ' is passed on.
        If e.Result.Confidence < confidencelevelRequired Then Exit Sub
        RaiseEvent SpeechEvent(e)
        AudioProb = ""
    End Sub

    Public Sub StartListening()
        Try
            ' Any exception is swallowed, so a failed start leaves the engine idle without notice.
            rec.RecognizeAsync(RecognizeMode.Multiple)
        Catch
        End Try
    End Sub

    Public Sub StopListening()
        rec.RecognizeAsyncCancel()
    End Sub

    Public Sub InitRecognise(ByVal phraseChoices As Choices)
        rec.UnloadAllGrammars()
        Dim gb As GrammarBuilder
        gb = New GrammarBuilder(phraseChoices)
        gb.Culture = New Globalization.CultureInfo("en-GB")
        gram = New Grammar(gb)
        rec.LoadGrammar(gram)
    End Sub

    ''' <summary>
    ''' Loads whatever gram holds when the update is reached, so if Recognise runs twice before
    ''' then, the later phrase list wins.
    ''' </summary>
    Private Sub ServiceRecogniser(ByVal sender As Object, ByVal args As RecognizerUpdateReachedEventArgs)
        Try
            rec.UnloadAllGrammars()
            rec.LoadGrammarAsync(gram)
        Catch
        End Try
    End Sub

    Public Sub Recognise(ByRef phraseChoices As Choices)
        Dim gb As GrammarBuilder
        gb = New GrammarBuilder(phraseChoices)
        gb.Culture = New Globalization.CultureInfo("en-GB")
        gram = New Grammar(gb)
        rec.RequestRecognizerUpdate(gram)
    End Sub

    Public Delegate Sub SpeechEventHandler(ByRef e As RecognitionEventArgs)

    Public Event SpeechEvent As SpeechEventHandler

    Public Sub New(ByVal confidencelevel As Single)
        AddHandler rec.SpeechRecognized, AddressOf SpeechRecognisedHandler
        AddHandler rec.RecognizerUpdateReached, AddressOf ServiceRecogniser
        AddHandler rec.AudioSignalProblemOccurred, AddressOf ServiceAudioProblem
        confidencelevelRequired = confidencelevel
        Try
            rec.SetInputToDefaultAudioDevice()
        Catch
        End Try
        InitRecognise(New Choices("start"))
        StartListening()
    End Sub
End Class
