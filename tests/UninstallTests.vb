''' <summary>
''' Covers an install that finds a Ranger folder already present. Clicking Install opens the
''' RangerUninstall dialog without starting the install. The dialog's button then runs the
''' uninstaller, which is expected to fail here. The install still goes on to Complete and closes
''' the dialog.
''' </summary>
Public Class UninstallTests

    <Fact>
    Public Sub AFoundRangerIsUninstalledBeforeTheInstallGoesOn()
        RunOnUiThread(
            Sub()
                Directory.CreateDirectory(RangerFolder())
                Dim form As MainForm = ShownMainForm()

                form.InstallButton.PerformClick()

                Dim dialog As RangerUninstall = OpenForm(Of RangerUninstall)()
                Assert.True(dialog.Visible)
                Assert.False(MainForm._InstallStarted)
                Assert.Contains("Found Ranger Folder - " & RangerFolder(), InstallLog())

                dialog.UninstallButton.PerformClick()

                Assert.Contains("Ranger Uninstall did NOT Complete!", MainForm._ExceptionMessage)
                Assert.Contains("Ranger Uninstall did NOT Complete - Exception", InstallLog())
                Assert.Equal("Complete", form.InstallButton.Text)
                Assert.True(dialog.IsDisposed)
            End Sub)
    End Sub
End Class
