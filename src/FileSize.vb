Imports System.Globalization

Public Class FileSize

    Private Shared ReadOnly Units As String() = {"B", "KB", "MB", "GB", "TB", "PB", "EB"}

    ''' <summary>
    ''' Shows a byte count in the largest binary unit that keeps it at 1 or more, with at most one
    ''' decimal. For example, 1536 gives "1.5 KB".
    ''' </summary>
    Public Shared Function BytesToString(ByVal Bytes As Long) As String
        Dim Size As Double = Bytes
        Dim Unit As Integer = 0
        While Size >= 1024 AndAlso Unit < Units.Length - 1
            Size /= 1024
            Unit += 1
        End While
        Return Math.Round(Size, 1).ToString(CultureInfo.InvariantCulture) & " " & Units(Unit)
    End Function

End Class
