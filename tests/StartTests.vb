''' <summary>
''' Checks the main window right after it is shown: the status reads Ready..., the OS support
''' message is copied into the info box, the Ranger label shows the entry assembly's name, and the
''' Install button is visible only on Windows major version 6.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub ShownMainFormIsReadyAndOffersInstallOnlyOnWindowsMajorSix()
        RunOnUiThread(
            Sub()
                Dim form As MainForm = ShownMainForm()
                Dim supported As Boolean = Environment.OSVersion.Version.Major = 6

                Assert.Equal("Ready...", form.StatusLabel.Text)
                Assert.Equal(If(supported, "This version of Windows is supported", "This version of Windows is NOT supported"), MainForm._OSSupport)
                Assert.Equal(MainForm._OSSupport, form.MainInfoTB.Text)
                Assert.Equal(Reflection.Assembly.GetEntryAssembly().GetName().Name, form.RangerLabel.Text)
                Assert.Equal(supported, form.InstallButton.Visible)
                Assert.Equal("Install", form.InstallButton.Text)
            End Sub)
    End Sub
End Class
