''' <summary>
''' Holds a file path, empty by default, and Wait and WillExit flags.
''' </summary>
Public Class OpenToGoParamter

#Region "Public Properties"

    Public Property FilePath As String = ""
    Public Property Wait As Boolean
    Public Property WillExit As Boolean

#End Region

End Class
