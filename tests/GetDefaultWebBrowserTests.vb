Imports Microsoft.Win32
Imports NorvaDex.Framework.Utility
Imports Xunit

''' <summary>
''' Writes the keys it needs into the registry (Mono's own file store on Linux) and deletes them.
''' </summary>
Public Class GetDefaultWebBrowserTests

    Private Const UserChoicePath As String = "Software\Microsoft\Windows\Shell\Associations\UrlAssociations\http\UserChoice"

    <Fact>
    Public Sub BrowserPathReadsTheOpenCommandOfTheChosenProgIdOrOfHttp()
        Assert.Null(Registry.CurrentUser.OpenSubKey(UserChoicePath))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("http"))
        Dim FirstNewKey As String = FirstMissingKey(UserChoicePath)
        Try
            Registry.ClassesRoot.CreateSubKey("http\shell\open\command").SetValue("", "/usr/bin/plainbrowser %1")
            Assert.Equal("/usr/bin/plainbrowser", GetDefaultWebBrowser.BrowserPath())

            Registry.CurrentUser.CreateSubKey(UserChoicePath).SetValue("ProgId", "NorvaDexTestBrowser")
            Registry.ClassesRoot.CreateSubKey("NorvaDexTestBrowser\shell\open\command").SetValue("", """/opt/Test Browser/browser"" -url ""%1""")
            Assert.Equal("/opt/Test Browser/browser", GetDefaultWebBrowser.BrowserPath())
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(FirstNewKey, False)
            Registry.ClassesRoot.DeleteSubKeyTree("NorvaDexTestBrowser", False)
            Registry.ClassesRoot.DeleteSubKeyTree("http", False)
        End Try
    End Sub

    ''' <summary>
    ''' The highest key of a path under HKEY_CURRENT_USER that is not there yet, so that the test
    ''' deletes only the keys it wrote.
    ''' </summary>
    Private Shared Function FirstMissingKey(KeyPath As String) As String
        Dim Parts As String() = KeyPath.Split("\"c)
        For Count As Integer = 1 To Parts.Length
            Dim Key As String = String.Join("\", Parts, 0, Count)
            Using Existing As RegistryKey = Registry.CurrentUser.OpenSubKey(Key)
                If Existing Is Nothing Then Return Key
            End Using
        Next
        Return KeyPath
    End Function

End Class
