''' <summary>
''' The restart prompt that MainForm.Restart shows at the end of every install.
''' </summary>
Public Class ReSt

    Private Sub RestartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartButton.Click
        Try
            ' Shell starts the restart command without waiting, so this Catch only sees failures
            ' to launch it, not a refused restart.
            Shell("shutdown.exe /r /t 0", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MainForm._ExceptionMessage = MainForm._ExceptionMessage & ("Restart did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            MainForm._AddToLog("Restart did NOT Complete - Exception")
        End Try
    End Sub

    Private Sub LaterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaterButton.Click
        ' Later only closes the prompt; nothing here schedules a restart.
        Me.Close()
    End Sub
End Class
