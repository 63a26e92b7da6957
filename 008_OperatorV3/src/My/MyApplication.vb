Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Runs in the already open instance when the tool is launched again.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            My.Forms.frmMain.BringToFront()
        End Sub

    End Class

End Namespace
