Imports Xunit

''' <summary>
''' Checks how BytesToString picks units and rounds.
''' </summary>
Public Class FileSizeTests

    ''' <summary>
    ''' Long.MaxValue is just under 2^63 bytes, so after six divisions by 1024 it rounds to 8 EB.
    ''' </summary>
    <Theory>
    <InlineData(0L, "0 B")>
    <InlineData(1023L, "1023 B")>
    <InlineData(1536L, "1.5 KB")>
    <InlineData(1048576L, "1 MB")>
    <InlineData(Long.MaxValue, "8 EB")>
    Public Sub BytesToStringTakesTheLargestUnitWithOneDecimal(Bytes As Long, Expected As String)
        Assert.Equal(Expected, FileSize.BytesToString(Bytes))
    End Sub

End Class
