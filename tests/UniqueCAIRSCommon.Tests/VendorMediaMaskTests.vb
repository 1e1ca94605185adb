Imports Unique.CAIRS.Common.Schema

Public Class VendorMediaMaskTests

    ''' <summary>
    ''' The import wizard's preview shows each column through the mask of its template column: a
    ''' comma list of mask items applied in order, parameters in parentheses.
    ''' </summary>
    <Fact>
    Public Sub ThePreviewShowsEachColumnThroughItsTemplateMask()
        Dim schColumns As New VendorMediaImportTemplateColumn
        Dim ds As New DataSet
        Dim preview As DataTable = ds.Tables.Add(VendorMediaHelper.TableNameMaskedPreview)
        preview.Columns.Add("A")
        preview.Columns.Add("B")
        preview.Rows.Add("(555) 123-4567", "  abcdef")
        Dim columns As DataTable = ds.Tables.Add(schColumns.TableName)
        For Each field In {VendorMediaImportTemplateColumn.Fields.Import_Column_Index, VendorMediaImportTemplateColumn.Fields.Related_Column_Name, VendorMediaImportTemplateColumn.Fields.Mask}
            columns.Columns.Add(schColumns.Fn(field, False))
        Next
        columns.Rows.Add(0, "Extension", "NUMBER")
        columns.Rows.Add(1, "Called_Number", "trim, MID(2,3), upper")

        Call New VendorMediaHelper().ApplyMaskToPreview(ds, schColumns)

        Assert.Equal({"5551234567", "BCD"}, {preview.Rows(0)(0), preview.Rows(0)(1)})
    End Sub

End Class
