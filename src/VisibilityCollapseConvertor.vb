' Maps a bound value to Visible or Collapsed. A Boolean uses its own value, a string must be
' non-empty and anything else must be non-null. The parameter "r" reverses each result, and any
' exception during conversion collapses the element.
Imports System.Windows
Imports System.Windows.Data

Public Class VisibilityCollapseConvertor
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Try

            If TypeOf value Is Boolean Then
                ' The comparison is late-bound; a parameter that is not text, such as a number,
                ' cannot be compared with "r" and ends up Collapsed.
                If parameter = "r" Then value = Not value
                Return If(CBool(value), Visibility.Visible, Visibility.Collapsed)
            ElseIf TypeOf value Is String Then
                ' An empty string gives Collapsed; with "r" it gives Visible.
                Dim b As Boolean = value <> ""
                If parameter = "r" Then b = Not b
                Return If(b, Visibility.Visible, Visibility.Collapsed)
            Else
                ' A null value reaches this branch because TypeOf is False for Nothing, so null is
                ' Collapsed unless "r" is given.
                Dim b As Boolean = Not value Is Nothing
                If parameter = "r" Then b = Not b
                Return If(b, Visibility.Visible, Visibility.Collapsed)
            End If
        Catch ex As Exception
            Return Visibility.Collapsed
        End Try
    End Function

    Public Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function

End Class
