''' <summary>
''' Shown by MainForm.Uninstall when a Ranger folder is found. Its button removes that Ranger and
''' then starts MainForm.Install, which closes this dialog.
''' </summary>
Public Class RangerUninstall

    Private Sub UninstallButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UninstallButton.Click
        Try
            Dim Uninstaller As New Process
            ' The root is chosen by bitness. _UninstallPath is appended with no separator, so it
            ' has to begin with a backslash.
            If MainForm._Is64BitOperatingSystem() Then
                Uninstaller.StartInfo.FileName = "C:\Program Files (x86)\Silver Bullet Technology" & MainForm._UninstallPath
            Else
                Uninstaller.StartInfo.FileName = "C:\Program Files\Silver Bullet Technology" & MainForm._UninstallPath
            End If
            Uninstaller.StartInfo.Arguments = ("/S")
            Uninstaller.StartInfo.Verb = "runas"
            Uninstaller.StartInfo.UseShellExecute = False
            Uninstaller.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            Uninstaller.StartInfo.CreateNoWindow = True
            Uninstaller.Start()
            ' This blocks until the uninstaller exits, so the completion log entry and Install
            ' come only after it ends.
            Uninstaller.WaitForExit()
            MainForm._AddToLog("Ranger Uninstall Complete")
        Catch ex As Exception
            ' Each failure is appended to the shared _ExceptionMessage with a blank line after it,
            ' and the error window is refreshed from it at once.
            MainForm._ExceptionMessage = MainForm._ExceptionMessage & ("Ranger Uninstall did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            MainForm._AddToLog("Ranger Uninstall did NOT Complete - Exception")
        End Try
        ' This runs outside the Try, so the install goes on whether or not the uninstall
        ' succeeded.
        MainForm.Install()
    End Sub
End Class
