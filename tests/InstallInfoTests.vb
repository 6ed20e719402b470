''' <summary>
''' Clicks the main window's Installation Information menu item and checks that one InstallInfo
''' window opens, showing the resource picture in a picture box exactly the picture's size.
''' </summary>
Public Class InstallInfoTests

    <Fact>
    Public Sub MenuItemShowsTheInstallationInformationPicture()
        RunOnUiThread(
            Sub()
                ShownMainForm().InstallInformationToolStripMenuItem.PerformClick()

                ' OpenForm uses Single, so this fails if the click opened no InstallInfo window or
                ' more than one.
                Dim info As InstallInfo = OpenForm(Of InstallInfo)()
                Assert.True(info.Visible)
                Assert.Equal(Global.FennoRix.My.Resources.Installation_Information_5_0.Size, info.InfoPicture.Image.Size)
                Assert.Equal(info.InfoPicture.Image.Size, info.InfoPicture.Size)
            End Sub)
    End Sub
End Class
