' Wraps a DataSet holding a parent table and a related child table in FilteredDatasetBase and
' reads its ITypedList properties. The expected list includes the parent's columns and its child
' relation by name, with one item per parent row.
Imports System.ComponentModel
Imports Unique.CoreBase.Binding.ADONet

Public Class FilteredDatasetBindingTests

    <Fact>
    Public Sub ListOfAParentTableGivesItsColumnsAndChildRelation()
        Dim ds As New DataSet
        Dim accounts As DataTable = ds.Tables.Add("Account")
        accounts.Columns.Add("GUID", GetType(Guid))
        accounts.Columns.Add("Name", GetType(String)).Caption = "Account Name"
        Dim lines As DataTable = ds.Tables.Add("AccountLine")
        lines.Columns.Add("AccountGUID", GetType(Guid))
        ds.Relations.Add("Account_Lines", accounts.Columns("GUID"), lines.Columns("AccountGUID"))
        ' Only the parent table gets a row, and the expected Count of 1 shows the list is over
        ' Account rows.
        accounts.Rows.Add(Guid.NewGuid(), "North")

        Dim list As New FilteredDatasetBase(Of FilteredRow)(ds)
        Dim props As PropertyDescriptorCollection = CType(list, ITypedList).GetItemProperties(Nothing)

        Assert.NotNull(props("Name"))
        Assert.NotNull(props("Account_Lines"))
        Assert.Equal(1, list.Count)
    End Sub

End Class
