''' <summary>
''' About, Installation Information: shows the installation information picture.
''' </summary>
Public Class InstallInfo

End Class
