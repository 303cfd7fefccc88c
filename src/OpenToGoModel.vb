#Region "Imports"

Imports System.Windows

#End Region

Public Class OpenToGoModel

#Region "Public Properties"

    Public ReadOnly Property OpenToGoCommand As OpenToGoCommand

#End Region

#Region "Constructor"

    Public Sub New()
        OpenToGoCommand = New OpenToGoCommand(
            Sub(Arg)
                Try
                    ' Any failure, including a bad path or a null parameter, is swallowed.
                    Dim NewProc As Process = Process.Start(RealPathConvertor.Convert(Arg.FilePath))
                    If Arg.WillExit Then Application.Current.Dispatcher.Invoke(Sub() Application.Current.Shutdown())
                    ' Blocks the calling thread until the launched program exits.
                    If Arg.Wait Then NewProc.WaitForExit()
                Catch ex As Exception
                End Try
            End Sub)
    End Sub

#End Region

End Class
