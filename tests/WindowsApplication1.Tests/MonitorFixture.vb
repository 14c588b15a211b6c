Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs one Mainform on the UI thread in a folder of its own, with the ratemeter's port file
''' and Users.csv there, and standard input replaced by phrases the tests say.
''' </summary>
Public Class MonitorFixture
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "monitor-" & Guid.NewGuid().ToString("N"))
    Public Form As Mainform
    Private ReadOnly phrases As New BlockingCollection(Of String)
    Private Shared host As Control

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        WindowsApplication1.My.Settings.Reset()
        WindowsApplication1.My.Settings.LogFileLocation = Folder
        WindowsApplication1.My.Settings.UsersFileLocation = Folder
        WindowsApplication1.My.Settings.Location = "Bay 2"
        WindowsApplication1.My.Settings.RollingBackgroundDelay = 1
        WindowsApplication1.My.Settings.RollingBackgroundAverageTime = 2
        File.WriteAllText(Path.Combine(Folder, "Users.csv"), """VerbalTag"",""UserName""" & vbCrLf & """alpha"",""Ann""" & vbCrLf & """bravo"",""Bob""" & vbCrLf & """charlie"",""Cat""" & vbCrLf)
        Port("counts=10")
        Console.SetIn(New PhraseReader(phrases))

        UiThread().Invoke(New Action(Sub()
                                         Form = New Mainform
                                         Form.Show()
                                     End Sub))
    End Sub

    ''' <summary>
    ''' One UI thread serves every fixture's form: under Mono the Windows Forms synchronisation
    ''' context posts to the first thread that ran one, and the speech engine raises its events there.
    ''' </summary>
    Private Shared Function UiThread() As Control
        SyncLock GetType(MonitorFixture)
            If host Is Nothing Then
                Dim ready As New ManualResetEventSlim
                Dim ui As New Thread(Sub()
                                         host = New Control
                                         host.CreateControl()
                                         ready.Set()
                                         Application.Run()
                                     End Sub)
                ui.SetApartmentState(ApartmentState.STA)
                ui.IsBackground = True
                ui.Start()
                ready.Wait()
            End If
            Return host
        End SyncLock
    End Function

    ''' <summary>
    ''' Back on the Start panel with the usual settings and the rolling background established.
    ''' </summary>
    Public Sub Reset(Optional ByVal portValues As String = "counts=10")
        Port(portValues)
        Ui(Sub()
               WindowsApplication1.My.Settings.ComPort = 1
               WindowsApplication1.My.Settings.FindComPort = False
               WindowsApplication1.My.Settings.UseRollingBackground = True
               WindowsApplication1.My.Settings.UseCpsAboveBackgroundAlarm = False
               WindowsApplication1.My.Settings.AlarmFactor = 3
               WindowsApplication1.My.Settings.CanVoidLastLogEntry = False
               WindowsApplication1.My.Settings.CountSequence = 0
               WindowsApplication1.My.Settings.IntegrationPeriod = 2
               WindowsApplication1.My.Settings.ResultViewingTime = 1
               WindowsApplication1.My.Settings.LogFileLocation = Folder
               WindowsApplication1.My.Settings.Location = "Bay 2"
               WindowsApplication1.My.Settings.Save()
               If Form.state_radhound.GetPortName() <> "Com1" Then Form.state_radhound.PortChange(1)
               Form.SetState(Mainform.eHandhoundState.Start)
           End Sub)
        Dim rate As String = portValues.Split(" "c)(0).Replace("counts=", "") & " cps"
        WaitFor(Function() Form.lblCounts.Visible AndAlso Form.lblCounts.Text = rate AndAlso Form.lblBackground.Text = rate AndAlso Not Form.Backgnd.EstablishingBackground)
    End Sub

    ''' <summary>
    ''' The Start button, on to the user select panel.
    ''' </summary>
    Public Sub PressStart()
        Ui(Sub() Form.btnStart.PerformClick())
        WaitFor(Function() Form.pnlUserSelect.Visible)
    End Sub

    ''' <summary>
    ''' Start, then pick a user by voice and Continue.
    ''' </summary>
    Public Sub StartMonitor(Optional ByVal tag As String = "alpha")
        PressStart()
        Say(tag)
        WaitFor(Function() Form.btnUserOk.Enabled)
        Say("Continue")
        WaitFor(Function() Form.pnlcounting.Visible)
    End Sub

    ''' <summary>
    ''' Raises a control's Click as a mouse click does.
    ''' </summary>
    Public Shared Sub Click(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {EventArgs.Empty})
    End Sub

    Public Sub Key(ByVal c As Char)
        Ui(Sub() GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, New Object() {New KeyPressEventArgs(c)}))
    End Sub

    Public Sub Port(ByVal values As String, Optional ByVal name As String = "Com1")
        File.WriteAllText(Path.Combine(Folder, name), values.Replace(" ", vbLf))
    End Sub

    Public Sub Say(ByVal phrase As String)
        phrases.Add(phrase)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread; a UI thread held up fails the test rather than the whole run.
    ''' </summary>
    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Dim running As IAsyncResult = Form.BeginInvoke(f)
        Assert.True(running.AsyncWaitHandle.WaitOne(60000), "the UI thread did not answer")
        Return CType(Form.EndInvoke(running), T)
    End Function

    Public Sub Ui(ByVal a As Action)
        Ui(Function()
               a()
               Return True
           End Function)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 15)
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not Ui(condition)
            Assert.True(DateTime.Now < until, "timed out")
            Thread.Sleep(100)
        End While
    End Sub

    Public Function LogLines(Optional ByVal location As String = "Bay 2") As String()
        Dim log As String = Path.Combine(Folder, location & " Log.csv")
        Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        phrases.CompleteAdding()
        If Not Form.IsDisposed Then Ui(Sub() Form.Close())
    End Sub

    Private Class PhraseReader
        Inherits TextReader
        Private ReadOnly phrases As BlockingCollection(Of String)

        Public Sub New(ByVal phrases As BlockingCollection(Of String))
            Me.phrases = phrases
        End Sub

        Public Overrides Function ReadLine() As String
            Dim phrase As String = Nothing
            Return If(phrases.TryTake(phrase, Timeout.Infinite), phrase, Nothing)
        End Function
    End Class

End Class

<CollectionDefinition("Monitor")>
Public Class MonitorCollection
    Implements ICollectionFixture(Of MonitorFixture)
End Class
