' Adapts a one-argument delegate to ICommand: Execute passes the command parameter straight to the
' delegate, and CanExecute returns True for every parameter, so CanExecuteChanged is never raised.
Imports System.Windows.Input

Public Class ActionT1Command
    Implements ICommand

    Public Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged
    Private Action As System.Action(Of Object)

    Public Sub New(ByVal Action As System.Action(Of Object))
        Me.Action = Action
    End Sub

    Public Sub Execute(parameter As Object) Implements ICommand.Execute
        Action.Invoke(parameter)
    End Sub

    Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
        Return True
    End Function

End Class
