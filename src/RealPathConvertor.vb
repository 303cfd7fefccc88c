Imports System.IO

Public Class RealPathConvertor

    ''' <summary>
    ''' Expands %VARIABLES% and takes a relative path from the application's own folder. A rooted
    ''' path stays as it is, and an empty one stays empty, so that starting it fails.
    ''' </summary>
    Public Shared Function Convert(ByVal FilePath As String) As String
        If String.IsNullOrEmpty(FilePath) Then Return FilePath
        Dim Expanded As String = Environment.ExpandEnvironmentVariables(FilePath)
        If Path.IsPathRooted(Expanded) Then Return Expanded
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Expanded)
    End Function

End Class
