' Passes a bound byte count to FileSize.BytesToString for display; ConvertBack is not supported.
Imports System.Globalization
Imports System.Windows.Data

Public Class FileSizeConvertor
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Try
            ' A null, non-numeric or out-of-range value makes CLng throw, which shows as an empty
            ' string instead of a binding error.
            Return FileSize.BytesToString(CLng(value))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
