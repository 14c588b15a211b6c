' Checks at startup that the stored settings can be read. On a configuration error it warns the
' user, deletes the settings file and restarts so that default values are used.
Namespace My
Partial Friend Class MyApplication
    Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        Try
            'Fetch the default value.
            My.Settings.StartUpText.ToString()
        Catch ex As Configuration.ConfigurationException
            'Get the correct filename of the settings file from 
            'the inner exception.
            Dim Filename As String = ex.Filename
            If TypeOf ex.InnerException Is Configuration.ConfigurationException Then
                ' The nested exception carries the name of the file that failed to load, and that
                ' name is used in preference to the outer one.
                Filename = DirectCast(ex.InnerException, Configuration.ConfigurationException).Filename
            End If
            MessageBox.Show("Handhound has detected that the file which stores the settings has become corrupted." + vbCrLf + "Default values will be used, but you may wish to restore your own settings", "Handhound settings file corruption detected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            System.IO.File.Delete(Filename)
            System.Windows.Forms.Application.Restart()
            ' Restart launches a new instance, and killing this process stops it from carrying on
            ' with unreadable settings.
            Diagnostics.Process.GetCurrentProcess().Kill()
        End Try
    End Sub
End Class
End Namespace
