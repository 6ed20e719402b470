''' <summary>
''' Opens the restart prompt through MainForm.Restart and clicks Restart now. It polls up to ten
''' seconds for the command file, because Shell returns without waiting for the command it starts.
''' Finally it checks that Later disposes the prompt.
''' </summary>
Public Class RestartTests

    <Fact>
    Public Sub RestartNowCallsShutdownAndLaterClosesThePrompt()
        RunOnUiThread(
            Sub()
                ShownMainForm().Restart()
                Dim prompt As ReSt = OpenForm(Of ReSt)()
                Assert.True(prompt.Visible)

                prompt.RestartButton.PerformClick()
                Dim deadline As DateTime = DateTime.Now.AddSeconds(10)
                While Not File.Exists("stand-ins.log") AndAlso DateTime.Now < deadline
                    Threading.Thread.Sleep(50)
                End While
                Assert.Contains("shutdown.exe /r /t 0", File.ReadAllText("stand-ins.log"))

                prompt.LaterButton.PerformClick()
                ' Closing a form shown without a modal loop disposes it, which this check relies
                ' on.
                Assert.True(prompt.IsDisposed)
            End Sub)
    End Sub
End Class
