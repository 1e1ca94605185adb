''' <summary>
''' Checks that CompressAndSerializeModelState keeps a deleted row readable. A Status column marked
''' as a dropdown, with its DropDown_Status lookup table, must still give the value 2 and the text
''' Closed in a Status_Display column after the row is deleted and the ModelState compressed.
''' </summary>
Public Class CompressAndSerializeModelStateTests

    <Fact>
    Public Sub DeletedRowKeepsItsDropdownValueAndText()
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add("WorkOrder")
        Dim col As DataColumn = tbl.Columns.Add("Status", GetType(Integer))
        Display.Properties.ColumnIsDropdown(col) = True
        Dim dd As DataTable = ds.Tables.Add("DropDown_Status")
        dd.Columns.Add("ValueKEY", GetType(Integer))
        dd.Columns.Add("DataVALUE", GetType(String))
        dd.Rows.Add(2, "Closed")
        tbl.Rows.Add(2)
        ds.AcceptChanges()
        tbl.Rows(0).Delete()
        Dim state As New Unique.Utilities.ModelState("WorkOrder.SELECT")
        state.HashTable("DataSet") = ds

        Dim compressed As New CompressAndSerializeModelState(state)
        Dim row As DataRow = CType(compressed.NewModelState.HashTable("DataSet"), DataSet).Tables("WorkOrder").Rows(0)
        Assert.Equal(2, row("Status"))
        Assert.Equal("Closed", row("Status_Display"))
    End Sub

End Class
