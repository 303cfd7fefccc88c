' Exposes a command that opens an OpenUrlParamter's Url with the browser path from
' GetDefaultWebBrowser and, when WillExit is set, then shuts the WPF application down; errors from
' either step are shown in a message box instead of propagating.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Threading
Imports NorvaDex.Api
Imports NorvaDex.Framework.Utility

Public Class OpenUrlModel
    Private _OpenUrlCommand As OpenUrlCommand

    Public Sub New()
        _OpenUrlCommand = New OpenUrlCommand(Sub(Arg As OpenUrlParamter)
                                                 Try
                                                     ' If Arg is Nothing or the start fails, this line
                                                     ' throws, and the Catch shows why, so the
                                                     ' shutdown step is skipped.
                                                     Process.Start(GetDefaultWebBrowser.BrowserPath(), Arg.Url)?.Dispose()
                                                     If Arg.WillExit Then
                                                         ' Dispatcher.Invoke runs Shutdown synchronously on
                                                         ' the UI thread, whichever thread executed the
                                                         ' command.
                                                         Application.Current.Dispatcher.Invoke(Sub()
                                                                                                   Application.Current.Shutdown()
                                                                                               End Sub)
                                                     End If

                                                 Catch ex As Exception
                                                     ' Only the exception text is shown; the error is not
                                                     ' rethrown to the caller of Execute.
                                                     MessageBox.Show(ex.Message)
                                                 End Try
                                             End Sub)
    End Sub


    ''' <summary>
    ''' Returns the same command instance created in the constructor, for binding.
    ''' </summary>
    Public ReadOnly Property OpenUrlCommand As OpenUrlCommand
        Get
            Return _OpenUrlCommand
        End Get
    End Property


End Class
