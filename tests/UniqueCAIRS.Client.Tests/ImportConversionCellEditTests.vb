Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The import's conversion grid (Frm_ImportConversion) sorted by a column: a cell emptied there becomes DBNull in the
''' row the user edited, not in the DataTable row that has the grid row's position.
''' </summary>
Public Class ImportConversionCellEditTests

    <Fact>
    Public Sub AnEmptiedCellOfASortedGridNullsTheEditedRow()
        Using form As New CAIRS.Frm_ImportConversion
            Dim t As New DataTable("Conversion")
            t.Columns.Add("Name", GetType(String))
            t.Rows.Add("Beta")
            t.Rows.Add("Alpha")
            Dim ds As New DataSet
            ds.Tables.Add(t)
            GetType(CAIRS.Frm_ImportConversion).GetField("m_dtConversion", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, t)
            Dim grid = DirectCast(form.Controls.Find("ugrProjectedData", True).Single(), UltraGrid)
            form.Show()
            grid.SetDataBinding(ds, "Conversion")
            grid.DisplayLayout.Bands(0).SortedColumns.Add("Name", False)
            Assert.Equal("Alpha", grid.Rows(0).Cells("Name").Value)

            grid.Rows(0).Cells("Name").Value = ""

            Assert.Equal("Beta", t.Rows(0)("Name"))
            Assert.Equal(DBNull.Value, t.Rows(1)("Name"))
        End Using
    End Sub

End Class
