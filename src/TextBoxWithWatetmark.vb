' Extends TextBox with a bindable WaterMark string that defaults to empty, for the control's style
' template to bind to.
Imports System.Windows
Imports System.Windows.Controls

' Themes/Generic.xaml in this assembly gives the control its look.
<Assembly: ThemeInfo(ResourceDictionaryLocation.None, ResourceDictionaryLocation.SourceAssembly)>

Public Class TextBoxWithWatetmark
    Inherits TextBox

    Shared Sub New()
        ' Without this override the control keeps the plain TextBox style and ignores any style
        ' keyed to its own type.
        DefaultStyleKeyProperty.OverrideMetadata(GetType(TextBoxWithWatetmark), New FrameworkPropertyMetadata(GetType(TextBoxWithWatetmark)))
    End Sub

    Public Shared ReadOnly WaterMarkProperty As DependencyProperty = _
        DependencyProperty.Register("WaterMark", GetType(String), GetType(TextBoxWithWatetmark), New PropertyMetadata(""))

    Public Property WaterMark() As String
        Get
            Return GetValue(WaterMarkProperty)
        End Get
        Set(ByVal value As String)
            SetValue(WaterMarkProperty, value)
        End Set
    End Property

End Class
