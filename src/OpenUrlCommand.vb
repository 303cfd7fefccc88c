' Adapts a delegate that opens a URL into a WPF ICommand: Execute forwards the binding's parameter
' to the stored action, and CanExecute always allows running.
Imports NorvaDex.Business
Imports NorvaDex.Framework.Utility
Imports System.Web
Imports System.Windows.Input
Imports System.Windows.Threading
Imports NorvaDex.Api

Public Class OpenUrlCommand
    Implements System.Windows.Input.ICommand

    Private Action As Action(Of OpenUrlParamter)
    Public Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged
    Public Sub New(Action As Action(Of OpenUrlParamter))
        Me.Action = Action
    End Sub

    Public Sub Execute(parameter As Object) Implements ICommand.Execute
        Action.Invoke(parameter)
    End Sub

    ''' <summary>
    ''' Returns True for every parameter, so bound controls stay enabled.
    ''' </summary>
    Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
        Return True
    End Function
End Class
