Imports System.IO
Imports Xunit

''' <summary>
''' Checks the four cases of Convert: a %VARIABLE% that expands to a rooted path, a relative path
''' joined to the application folder, a rooted path kept as it is, and an empty path kept empty.
''' </summary>
Public Class RealPathConvertorTests

    <Fact>
    Public Sub ConvertExpandsVariablesAndTakesRelativePathsFromTheApplicationFolder()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "NorvaDex")
        Dim Rooted As String = Path.Combine(Folder, "tool.exe")
        ' The variable is set for this process only.
        Environment.SetEnvironmentVariable("NORVADEX_TEST_FOLDER", Folder)

        Assert.Equal(Rooted, RealPathConvertor.Convert(Path.Combine("%NORVADEX_TEST_FOLDER%", "tool.exe")))
        Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tools", "tool.exe"), RealPathConvertor.Convert(Path.Combine("tools", "tool.exe")))
        Assert.Equal(Rooted, RealPathConvertor.Convert(Rooted))
        Assert.Equal("", RealPathConvertor.Convert(""))
    End Sub

End Class
