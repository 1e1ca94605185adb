Imports Unique.CAIRS.Common.ExportBase

Public Class DisplayExportTests

    ''' <summary>
    ''' Text written to an Excel (XML) export loses the control characters that XML 1.0 forbids; tab,
    ''' line feed and carriage return stay, and escape (27) shows as an arrow.
    ''' </summary>
    <Fact>
    Public Sub ExcelExportDropsTheControlCharactersXmlForbids()
        Dim export As New CancelExportObject
        Assert.Equal("a" & vbTab & "b" & vbCrLf & "c←d", export.ReplaceInvalidExcelExportChars("a" & ChrW(1) & vbTab & "b" & vbCrLf & ChrW(31) & "c" & ChrW(27) & "d"))
    End Sub

End Class
