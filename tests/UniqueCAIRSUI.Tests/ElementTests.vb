' Builds a one-section report through the band helper, adding text and a one-cell grid, and
' publishes it as PDF to memory. It expects Generate to return one item and the stream to be
' non-empty.
Imports Infragistics.Documents.Report
Imports Unique.CAIRS.UI.Root.Export

Public Class ElementTests

    <Fact>
    Public Sub BandHelper_AddsTextAndGridToTheBand_AndTheReportWrites()
        Dim report As New Report()
        Dim band = report.AddSection().AddBand()
        Dim helper As Element.IManageBand = Element.GetBandHelper(band)

        helper.AddText().AddContent("Billing summary")
        helper.AddGrid().AddRow().AddCell().AddText().AddContent("Row")
        Dim stream As New IO.MemoryStream()
        report.Publish(stream, FileFormat.PDF)

        Assert.Equal(1, report.Generate().Count)
        Assert.True(stream.Length > 0)
    End Sub
End Class
