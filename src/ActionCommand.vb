' Wraps a parameterless delegate as a WPF command: Execute ignores its parameter and runs the
' delegate, and CanExecute always returns True.
Imports System.Windows.Input

Public Class ActionCommand
    Implements ICommand

    ''' <summary>
    ''' Never raised, because executability never changes.
    ''' </summary>
    Public Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged
    Private Action As System.Action

    Public Sub New(ByVal Action As System.Action)
        Me.Action = Action
    End Sub

    Public Sub Execute(parameter As Object) Implements ICommand.Execute
        Action.Invoke()
    End Sub

    Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
        Return True
    End Function

End Class
