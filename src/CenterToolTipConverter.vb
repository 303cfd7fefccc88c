' Computes a horizontal offset that centres one element over another from two bound widths; a
' missing or non-numeric value yields 0.
Imports System.Windows.Data

Public Class CenterToolTipConverter
    Implements IMultiValueConverter

    Public Function Convert(values() As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
        Try
            Dim valOne As Double = CDbl(values(0))
            Dim valTwo As Double = CDbl(values(1))

            ' Half the difference: values 200 and 80 give 100 - 40 = 60.
            Return (valOne / 2) - (valTwo / 2)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function ConvertBack(value As Object, targetTypes() As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
        ' One-way only.
        Throw New NotImplementedException()
    End Function
End Class
