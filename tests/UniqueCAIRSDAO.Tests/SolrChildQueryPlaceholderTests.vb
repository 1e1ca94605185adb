Imports Unique.CoreBase.GlobalSearch
Imports Unique.Utilities.Solr

''' <summary>
''' A child entity's import query names each ${parent.field} placeholder on its own, so a query with
''' two of them gets both values of the parent's current row.
''' </summary>
Public Class SolrChildQueryPlaceholderTests

    <Fact>
    Public Sub TwoParentPlaceholdersAreEachFilled()
        Dim parent As New DataTable
        parent.Columns.Add("GUID", GetType(Guid))
        parent.Columns.Add("Switch_Name", GetType(String))
        Dim switchId As Guid = Guid.NewGuid
        parent.Rows.Add(switchId, "S1")
        Dim reader As New DataTableReader(parent)
        reader.Read()
        Dim child As New SolrConfigEntity(SolrConstants.Entity.SwitchSite) With {.Query = "SELECT 1 WHERE a = '${Switch.GUID}' AND b = '${Switch.Switch_Name}'"}
        Dim readers As New Dictionary(Of String, Data.Common.DbDataReader) From {{SolrConstants.Entity.Switch.ToString, reader}}

        Dim query = GetType(Unique.CAIRS.DAO.CairsNetSolrUtility).GetMethod("GetQuery", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).
            Invoke(Nothing, New Object() {child, False, Date.Now, readers})

        Assert.Equal("SELECT 1 WHERE a = '" & switchId.ToString & "' AND b = 'S1'", query)
    End Sub
End Class
