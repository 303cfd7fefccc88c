''' <summary>
''' The parameter of DownloadToGoCommand. The command only passes it on, so it holds no members.
''' </summary>
Public Class DownloadToGoParamter
End Class
