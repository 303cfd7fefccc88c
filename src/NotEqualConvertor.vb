' Returns True when the bound value's text differs from the converter parameter, and False when
' they match.
Imports System.Windows.Data
Imports System.Windows
Imports System.Globalization

Public Class NotEqualConvertor
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Try
            ' Compares as text, so 5 and "5" are equal, and VB string comparison treats Nothing as
            ' an empty string.
            Return CStr(value) <> CStr(parameter)
        Catch ex As Exception
            ' A value CStr cannot convert counts as unequal.
            Return True
        End Try
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException
    End Function

End Class
