' Carries the open-URL command's inputs: the address and whether to exit afterwards.
Imports NorvaDex.Api

Public Class OpenUrlParamter
    Private _Url As String = ""
    Public Property Url As String
        Get
            Return _Url
        End Get
        Set(value As String)
            ' VB treats Nothing as equal to "", so assigning Nothing while Url is "" leaves it "".
            If value <> _Url Then
                _Url = value
            End If
        End Set
    End Property

    Private _WillExit As Boolean
    Public Property WillExit As Boolean
        Get
            Return _WillExit
        End Get
        Set(value As Boolean)
            If value <> _WillExit Then
                _WillExit = value
            End If
        End Set
    End Property

End Class
