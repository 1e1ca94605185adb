' Builds two single-row tables whose keys match and whose byte arrays hold the same content. It
' then checks that the merge returns False and leaves the stored row Unchanged.
Imports Unique.CAIRS.Common.Helpers

''' <summary>
''' The import's merge of imported rows into the stored ones (ImportCoreDataHelper.CompareDataset).
''' </summary>
Public Class ImportCoreDataCompareTests

    Private Shared Function NewTable(key As Guid, data As Byte()) As DataTable
        Dim dt As New DataTable("SwitchScript")
        dt.Columns.Add("GUID", GetType(Guid))
        dt.Columns.Add("Script", GetType(Byte()))
        dt.Rows.Add(key, data)
        ' AcceptChanges sets the new row Unchanged, so any other state later can only come from
        ' the merge.
        dt.AcceptChanges()
        Return dt
    End Function

    <Fact>
    Public Sub AStoredRowWithTheSameBytesIsLeftUnchanged()
        Dim key As Guid = Guid.NewGuid
        Dim imported As DataTable = NewTable(key, New Byte() {1, 2, 3})
        ' These are separate array instances with equal bytes, so a reference comparison would see
        ' a difference where the content has none.
        Dim stored As DataTable = NewTable(key, New Byte() {1, 2, 3})

        Assert.False(ImportCoreDataHelper.CompareDataset(imported, stored, {stored.Columns("GUID")}, New ImportCoreData.Results()))
        Assert.Equal(DataRowState.Unchanged, stored.Rows(0).RowState)
    End Sub
End Class
