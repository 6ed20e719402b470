''' <summary>
''' Lists every failure collected so far. Each step's error path calls UpdateErrors on the default
''' instance, so the window shows a failure as it happens.
''' </summary>
Public Class ErrorMessage

    Public Sub UpdateErrors()
        ErrorsTB.Text = MainForm._ExceptionMessage
        Me.Show()
    End Sub
End Class
