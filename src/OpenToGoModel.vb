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
                    ' Any failure, including a bad path or a null parameter, is shown to the user.
                    ' Start returns Nothing when an already running program opens the file.
                    Using NewProc As Process = Process.Start(RealPathConvertor.Convert(Arg.FilePath))
                        If Arg.WillExit Then Application.Current.Dispatcher.Invoke(Sub() Application.Current.Shutdown())
                        ' Blocks the calling thread until the launched program exits.
                        If Arg.Wait Then NewProc?.WaitForExit()
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End Sub)
    End Sub

#End Region

End Class
