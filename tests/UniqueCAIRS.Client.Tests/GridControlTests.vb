' Builds a small two-row Site DataSet, hands it to a GridControl through InitControl, and checks
' how the control lays out the band, what ClearGridContents resets, and what
' Displays.BuildEmptyDropdownForCell gives one cell. Each test makes its own control inside a
' Using block, so no test shares grid state with another. InitControl has to run before the band
' or the rows are read.
Imports Infragistics.Win.UltraWinGrid

''' <summary>The client's list grid: how it shows a list's DataSet.</summary>
Public Class GridControlTests

    ''' <summary>
    ''' Caption and the IsReadOnly and IsHidden extended properties on the columns are what the grid
    ''' is expected to turn into a header caption, NoEdit activation and hidden columns.
    ''' </summary>
    Private Shared Function ListData() As DataSet
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("Site")
        t.Columns.Add("SiteGUID", GetType(Guid))
        t.Columns.Add("Name", GetType(String)).Caption = "Site Name"
        t.Columns.Add("Code", GetType(String)).ExtendedProperties("IsReadOnly") = True
        t.Columns.Add("Note", GetType(String)).ExtendedProperties("IsHidden") = True
        t.Rows.Add(Guid.NewGuid, "North", "N1", "x")
        t.Rows.Add(Guid.NewGuid, "South", "S1", "y")
        ' After AcceptChanges both rows are Unchanged rather than Added, so the grid starts with
        ' no pending edits.
        ds.AcceptChanges()
        Return ds
    End Function

    <Fact>
    Public Sub ShowsTheListWithItsCaptionsAndHidesKeysAndHiddenColumns()
        Using grid As New CAIRS.GridControl
            grid.InitControl(ListData())
            Assert.True(grid.DataInitialized)
            Assert.Equal(2, grid.GridPrimaryDataTable.Rows.Count)
            Dim band As UltraGridBand = grid.UltraGrid.DisplayLayout.Bands(0)
            Assert.Equal("Site Name", band.Columns("Name").Header.Caption)
            ' SiteGUID has no IsHidden property, yet the test expects the grid to hide it.
            Assert.True(band.Columns("SiteGUID").Hidden)
            Assert.True(band.Columns("Note").Hidden)
            Assert.Equal(Activation.NoEdit, band.Columns("Code").CellActivation)
            Assert.False(band.Columns("Name").Hidden)
        End Using
    End Sub

    <Fact>
    Public Sub ClearingTheGridDropsItsDataAndShowsTheText()
        Using grid As New CAIRS.GridControl
            grid.InitControl(ListData())
            grid.ClearGridContents("An error occurred", True)
            Assert.False(grid.DataInitialized)
            Assert.Null(grid.GridDataset)
            Assert.False(grid.HasChanges)
            Assert.Equal("An error occurred", grid.UltraGrid.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ACellGetsItsOwnEmptyDropDownList()
        Using grid As New CAIRS.GridControl
            grid.InitControl(ListData())
            Dim band As UltraGridBand = grid.UltraGrid.DisplayLayout.Bands(0)
            Dim columnList As New Infragistics.Win.ValueList()
            columnList.ValueListItems.Add("North", "North")
            band.Columns("Name").ValueList = columnList
            Dim cell As UltraGridCell = grid.UltraGrid.Rows(0).Cells("Name")

            ' The True argument comes with the cell's value being expected as DBNull afterwards.
            CAIRS.Displays.BuildEmptyDropdownForCell(grid.UltraGrid, cell, True)

            Dim own As Infragistics.Win.ValueList = CType(cell.ValueList, Infragistics.Win.ValueList)
            Assert.NotSame(columnList, own)
            Assert.Equal(0, own.ValueListItems.Count)
            ' Row 1 still holds the column's list, so the empty list replaces it for the one cell
            ' only.
            Assert.Same(columnList, grid.UltraGrid.Rows(1).Cells("Name").ValueList)
            Assert.Equal(DBNull.Value, cell.Value)
        End Using
    End Sub

End Class
