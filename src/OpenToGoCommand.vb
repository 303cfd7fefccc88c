' Wraps a caller-supplied action as an ICommand: Execute casts its parameter to OpenToGoParamter
' and hands it to that action, and the command always reports itself executable.
#Region "Imports"

Imports System.Windows.Input

#End Region

Public Class OpenToGoCommand
    Implements ICommand

#Region "Private Members"

    Private Action As Action(Of OpenToGoParamter)

#End Region

#Region "Constructor"

    Public Sub New(Action As Action(Of OpenToGoParamter))
        Me.Action = Action
    End Sub

#End Region

#Region "Event"

    Public Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged

#End Region

#Region "Public Methods"

    Public Sub Execute(parameter As Object) Implements ICommand.Execute
        ' DirectCast throws on a parameter of any other type, while Nothing passes through
        ' unchanged.
        Action.Invoke(DirectCast(parameter, OpenToGoParamter))
    End Sub

    Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
        Return True
    End Function

#End Region

End Class
