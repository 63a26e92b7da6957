Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Runs in the already open instance when the tool is launched again.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            My.Forms.frmMain.BringToFront()
        End Sub

        ''' <summary>
        ''' Under Mono a synchronous SAM service call from the UI thread can wait for WinForms'
        ''' synchronization context until its timeout, so that context is not installed.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            System.Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
        End Sub

    End Class

End Namespace
