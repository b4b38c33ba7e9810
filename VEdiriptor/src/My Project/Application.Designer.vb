Namespace My

    ''' <summary>
    ''' The start of the program: Form1 is the main form, and the settings are saved on exit.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.VEdiriptor.Form1
        End Sub

        Private Sub SaveSettings(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown
            If Me.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
    End Class
End Namespace
