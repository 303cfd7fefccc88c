Imports Xunit

''' <summary>
''' Checks that each command calls its action from Execute. ActionCommand ignores the parameter, and
''' ActionT1Command passes on any object. The three typed commands pass on the very instance they
''' get, and throw InvalidCastException for any other type. Each test records what the action got in
''' a local variable and asserts on it after Execute.
''' </summary>
Public Class CommandTests

    <Fact>
    Public Sub ActionCommandRunsItsAction()
        Dim Runs As Integer = 0
        Dim Command As New ActionCommand(Sub() Runs += 1)
        ' The string is dropped, and only the run count is checked.
        Command.Execute("ignored")
        Assert.Equal(1, Runs)
    End Sub

    <Fact>
    Public Sub ActionT1CommandHandsOnAnyParameter()
        Dim Received As Object = Nothing
        Dim Command As New ActionT1Command(Sub(Arg) Received = Arg)
        Command.Execute(42)
        Assert.Equal(42, Received)
    End Sub

    <Fact>
    Public Sub DownloadToGoCommandHandsOnItsParameterAndRefusesOthers()
        Dim Received As DownloadToGoParamter = Nothing
        Dim Command As New DownloadToGoCommand(Sub(Arg) Received = Arg)
        Dim Parameter As New DownloadToGoParamter()
        Command.Execute(Parameter)
        Assert.Same(Parameter, Received)
        ' A string is not a DownloadToGoParamter, so Execute throws before the action runs.
        Assert.Throws(Of InvalidCastException)(Sub() Command.Execute("wrong"))
    End Sub

    <Fact>
    Public Sub OpenToGoCommandHandsOnItsParameterAndRefusesOthers()
        Dim Received As OpenToGoParamter = Nothing
        Dim Command As New OpenToGoCommand(Sub(Arg) Received = Arg)
        Dim Parameter As New OpenToGoParamter With {.FilePath = "tool.exe"}
        Command.Execute(Parameter)
        Assert.Same(Parameter, Received)
        ' Another command's parameter type is refused in the same way.
        Assert.Throws(Of InvalidCastException)(Sub() Command.Execute(New OpenUrlParamter()))
    End Sub

    <Fact>
    Public Sub OpenUrlCommandHandsOnItsParameterAndRefusesOthers()
        Dim Received As OpenUrlParamter = Nothing
        Dim Command As New OpenUrlCommand(Sub(Arg) Received = Arg)
        Dim Parameter As New OpenUrlParamter With {.Url = "https://example.com/"}
        Command.Execute(Parameter)
        Assert.Same(Parameter, Received)
        Assert.Throws(Of InvalidCastException)(Sub() Command.Execute(New OpenToGoParamter()))
    End Sub

End Class
