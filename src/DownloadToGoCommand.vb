' Wraps a delegate as an ICommand that casts its parameter to DownloadToGoParamter and always
' reports itself executable.
Imports System.Windows.Input

Public Class DownloadToGoCommand
    Implements ICommand

    Public Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged

    Private ReadOnly Action As Action(Of DownloadToGoParamter)

    Public Sub New(ByVal Action As Action(Of DownloadToGoParamter))
        Me.Action = Action
    End Sub

    Public Sub Execute(ByVal parameter As Object) Implements ICommand.Execute
        ' DirectCast throws InvalidCastException when the parameter is of another type.
        Action.Invoke(DirectCast(parameter, DownloadToGoParamter))
    End Sub

    Public Function CanExecute(ByVal parameter As Object) As Boolean Implements ICommand.CanExecute
        ' Since this never changes, CanExecuteChanged is never raised here.
        Return True
    End Function
End Class
