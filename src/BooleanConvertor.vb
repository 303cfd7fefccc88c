' Inverts a boolean in both binding directions, so a property can be bound to the opposite of a
' flag.
Imports System.Windows.Data
Imports System.Globalization
Imports System.Windows

Public Class BooleanConvertor
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        ' No Try here, so a value CBool cannot convert throws into the binding instead of falling
        ' back to a default.
        Return Not CBool(value)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return Not CBool(value)
    End Function

End Class
