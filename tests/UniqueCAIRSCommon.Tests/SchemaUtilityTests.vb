' Checks the Utility helpers that turn a schema into a DataSet or DataTable. GetDatasetFromSchema
' gives one column per field with its MaxLength, or no lengths when its second argument is True.
' DropdownTableStandard produces a key/text table whose ValueKEY column takes the given type, or
' Guid when only a name is given. Its AddToTable appends a row to a table made from it.
Imports Unique.CAIRS.Common.Schema

Public Class SchemaUtilityTests

    <Fact>
    Public Sub DatasetFromSchemaHasOneColumnPerFieldWithItsLength()
        Dim ds As DataSet = Utility.GetDatasetFromSchema(New CurrencyExchangeRateMain)
        Dim tbl As DataTable = ds.Tables("CurrencyExchangeRateMain")
        Assert.Equal(10, tbl.Columns.Count)
        Assert.Equal(50, tbl.Columns("Billing_Currency").MaxLength)

        Dim noLengths As DataSet = Utility.GetDatasetFromSchema(New CurrencyExchangeRateMain, True)
        ' -1 is DataColumn's default MaxLength, meaning no limit, so passing True leaves the field
        ' lengths unapplied.
        Assert.Equal(-1, noLengths.Tables("CurrencyExchangeRateMain").Columns("Billing_Currency").MaxLength)
    End Sub

    <Fact>
    Public Sub DropdownTableHoldsKeyAndTextRows()
        Dim sch As New Utility.DropdownTableStandard("DropDown_Level", GetType(Byte))
        Dim dt As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(sch, False, False)
        Assert.Equal("DropDown_Level", dt.TableName)
        Assert.Equal(GetType(Byte), dt.Columns("ValueKEY").DataType)

        ' AddToTable returns the row it added, with the key in ValueKEY and the text in DataVALUE.
        Dim row As DataRow = sch.AddToTable(dt, CByte(3), "Third")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(CByte(3), row("ValueKEY"))
        Assert.Equal("Third", row("DataVALUE"))
    End Sub

    <Fact>
    Public Sub DropdownTableWithOnlyANameHasGuidKeys()
        Dim dt As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New Utility.DropdownTableStandard("DropDown_Owner"))
        Assert.Equal(GetType(Guid), dt.Columns("ValueKEY").DataType)
    End Sub

End Class
