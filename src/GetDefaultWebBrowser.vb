Imports Microsoft.Win32

Namespace Framework.Utility

    Public Class GetDefaultWebBrowser

        ''' <summary>
        ''' The program of the user's default web browser: the open command of the ProgId the user
        ''' chose for http, or of http itself where there is none. Empty when no command is found.
        ''' </summary>
        Public Shared Function BrowserPath() As String
            Dim ProgId As String = Nothing
            Using UserChoice As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\Shell\Associations\UrlAssociations\http\UserChoice")
                If UserChoice IsNot Nothing Then ProgId = UserChoice.GetValue("ProgId")
            End Using
            If String.IsNullOrEmpty(ProgId) Then ProgId = "http"

            Dim Command As String = ""
            Using OpenCommand As RegistryKey = Registry.ClassesRoot.OpenSubKey(ProgId & "\shell\open\command")
                If OpenCommand IsNot Nothing Then Command = OpenCommand.GetValue("", "")
            End Using

            ' A command reads like "C:\Program Files\Browser\browser.exe" -url "%1".
            Command = Command.Trim()
            If Command.StartsWith("""") Then Return Command.Split(""""c)(1)
            Return Command.Split(" "c)(0)
        End Function

    End Class

End Namespace
