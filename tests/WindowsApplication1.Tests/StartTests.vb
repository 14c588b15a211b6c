<Collection("Monitor")>
Public Class StartTests
    Private ReadOnly m As MonitorFixture

    Public Sub New(ByVal fixture As MonitorFixture)
        m = fixture
    End Sub

    <Fact>
    Public Sub OpensOnTheStartPanel()
        m.Reset()
        Assert.Equal("Hand Radiation Monitor", m.Ui(Function() m.Form.Text))
        Assert.True(m.Ui(Function() m.Form.pnlStart.Visible AndAlso Not m.Form.pnlUserSelect.Visible))
    End Sub

    <Fact>
    Public Sub LiveReadingsFollowThePortAndComeBack()
        m.Reset("counts=37")
        m.WaitFor(Function() m.Form.lblCounts.Text = "37 cps")
        File.Delete(Path.Combine(m.Folder, "Com1"))
        m.WaitFor(Function() m.Form.lblCommsStatus.Text = "Not receiving from Ratemeter on Com1" AndAlso Not m.Form.lblCounts.Visible)
        m.Port("counts=21")
        m.WaitFor(Function() m.Form.lblCounts.Visible AndAlso m.Form.lblCounts.Text = "21 cps", 20)
    End Sub

End Class

''' <summary>
''' The program itself, in a process of its own with no other window on the display.
''' </summary>
Public Class RestartTests

    ''' <summary>
    ''' A corrupt user settings file, where Mono keeps it.
    ''' </summary>
    <Fact>
    Public Sub ACorruptSettingsFileIsReportedDeletedAndTheProgramRestarts()
        Dim settings As String = Nothing
        Dim start As ProcessStartInfo = Program(settings)
        File.WriteAllText(settings, "<configuration><broken")
        Using first As Process = Process.Start(start)
            Try
                first.BeginOutputReadLine()
                first.BeginErrorReadLine()
                Dim message() As String = Windows("settings file corruption detected")
                Assert.NotEmpty(message)
                Assert.True(File.Exists(settings))
                ' The message box takes the key once it is mapped.
                For press As Integer = 1 To 15
                    Process.Start("xdotool", "windowfocus " & message(0) & " key Return").WaitForExit()
                    If first.WaitForExit(1000) Then Exit For
                Next
                Assert.True(first.HasExited)
                Assert.False(File.Exists(settings))
                Assert.NotEmpty(Windows("^Hand Radiation Monitor$"))
            Finally
                Process.Start("pkill", "-f " & start.WorkingDirectory).WaitForExit()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' By the mouse: Configure, Edit Users, OK with no change, then Configure, Exit. The users file
    ''' is left as it was, and the settings read are saved for the next start, the one changed and
    ''' those left at their defaults.
    ''' </summary>
    <Fact>
    Public Sub EditUsersOkAndExitKeepTheUsersAndTheSettings()
        Dim settings As String = Nothing
        Dim start As ProcessStartInfo = Program(settings)
        File.WriteAllText(settings, "<configuration><userSettings><WindowsApplication1.My.MySettings><setting name=""Location"" serializeAs=""String""><value>Bay 7</value></setting></WindowsApplication1.My.MySettings></userSettings></configuration>")
        Dim users As String = """VerbalTag"",""UserName""" & vbCrLf & """alpha"",""Ann""" & vbCrLf & """bravo"",""Bob""" & vbCrLf
        File.WriteAllText(Path.Combine(start.WorkingDirectory, "Users.csv"), users)
        Using running As Process = Process.Start(start)
            Try
                running.BeginOutputReadLine()
                running.BeginErrorReadLine()
                Dim w As String = Windows("^Hand Radiation Monitor$")(0)
                Dim configure As String = "key --window " & w & " a sleep 1 mousemove --window " & w & " 70 22 click 1 sleep 1 mousemove --window " & w
                For attempt As Integer = 1 To 5
                    Process.Start("xdotool", configure & " 87 55 click 1 sleep 2 search --name ""^Edit Users$"" mousemove --window %1 783 502 click 1 sleep 1 " & configure & " 63 98 click 1").WaitForExit(30000)
                    If running.WaitForExit(3000) Then Exit For
                Next
                Assert.True(running.HasExited)
                Assert.Equal(users, File.ReadAllText(Path.Combine(start.WorkingDirectory, "Users.csv")))
                Dim saved As String = File.ReadAllText(settings)
                Assert.Matches("""Location""[^>]*>\s*<value>Bay 7</value>", saved)
                Assert.Matches("""UsersFileLocation""[^>]*>\s*<value>\.</value>", saved)
            Finally
                Process.Start("pkill", "-f " & start.WorkingDirectory).WaitForExit()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The program copied to a folder of its own with the port file there, and the path of its
    ''' user settings file. The folder is its home and temporary folder too, where the
    ''' single-instance pipe lies, so that no other instance of the program takes a restart over;
    ''' its output goes to the test, not the runner.
    ''' </summary>
    Private Shared Function Program(ByRef settings As String) As ProcessStartInfo
        Dim folder As String = Path.Combine(Path.GetTempPath(), "program-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For Each built In Directory.GetFiles(Path.GetDirectoryName(GetType(Mainform).Assembly.Location))
            File.Copy(built, Path.Combine(folder, Path.GetFileName(built)))
        Next
        File.WriteAllText(Path.Combine(folder, "Com1"), "counts=10")
        Dim exe As String = Path.Combine(folder, "WindowsApplication1.exe")
        Dim hash As String = String.Concat(Security.Cryptography.SHA1.Create().ComputeHash(Text.Encoding.UTF8.GetBytes("file://" & exe)).Select(Function(b) b.ToString("x2")))
        settings = Path.Combine(folder, "home", ".local", "share", "WindowsApplication1", "WindowsApplication1.exe_Url_" & hash, "user.config")
        Directory.CreateDirectory(Path.GetDirectoryName(settings))

        Dim start As New ProcessStartInfo("mono", """" & exe & """") With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        start.EnvironmentVariables("HOME") = Path.Combine(folder, "home")
        start.EnvironmentVariables("TMPDIR") = folder
        Return start
    End Function

    Private Shared Function Windows(ByVal title As String) As String()
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        Do
            Dim search As New ProcessStartInfo("xdotool", "search --name """ & title & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Using xdotool As Process = Process.Start(search)
                Dim found() As String = xdotool.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If found.Length > 0 OrElse DateTime.Now > until Then Return found
            End Using
            Threading.Thread.Sleep(200)
        Loop
    End Function

End Class
