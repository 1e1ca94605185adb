' Checks that a SolrRecordCollection's XmlDocument puts records and deletions into a single update
' root, with fields under add/doc and GUIDs under delete/id.
Imports Unique.Utilities.GlobalSearch

Public Class SolrRecordXmlTests
    <Fact>
    Public Sub RecordsAndDeletesGoInOneUpdateDocument()
        Dim record As New SolrRecord
        record.Fields.Add(New SolrRecordField With {.Name = "GUID", .Value = "a"})
        Dim collection As New SolrRecordCollection With {
            .Records = New List(Of SolrRecord) From {record},
            .DeleteByGUID = New List(Of Guid) From {Guid.Empty}}

        Dim root = collection.XmlDocument.DocumentElement
        Assert.Equal("update", root.Name)
        Assert.Equal("a", root.SelectSingleNode("add/doc/field[@name='GUID']").InnerText)
        ' Deleted GUIDs are written in their default string form.
        Assert.Equal(Guid.Empty.ToString, root.SelectSingleNode("delete/id").InnerText)
    End Sub
End Class
