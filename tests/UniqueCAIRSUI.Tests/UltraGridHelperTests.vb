' Puts an UltraGrid bound to a two-row table on a shown form and checks that UltraGridHelper maps
' a pixel point to the row and the column under it. The last argument says whether the point is in
' screen coordinates. A point on a header yields a column but no row. The WinForms collection
' keeps these tests from running in parallel with the other form tests in that collection.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.UI.UICore.Utilities

<Collection("WinForms")>
Public Class UltraGridHelperTests

    Private Shared Function ShowGrid(form As Form) As UltraGrid
        Dim table As New DataTable("Sets")
        table.Columns.Add("Extension", GetType(String))
        table.Columns.Add("Location", GetType(String))
        table.Rows.Add("4100", "Lobby")
        table.Rows.Add("4101", "Office 2")
        Dim grid As New UltraGrid With {.Dock = DockStyle.Fill}
        form.Size = New Size(500, 300)
        form.Controls.Add(grid)
        grid.DataSource = table
        form.Show()
        ' Pumps pending messages so the shown grid has laid out its cells before the tests read
        ' their display rectangles.
        Application.DoEvents()
        Return grid
    End Function

    <Fact>
    Public Sub PointOnACell_GivesItsRowAndColumn()
        Using form As New Form()
            Dim grid As UltraGrid = ShowGrid(form)
            ' Both indexes are 1, the Location cell of the second row; the 4-pixel offset keeps
            ' the point inside the cell rather than on its border.
            Dim cell As Rectangle = grid.GridView.GetCellDisplayRectangle(1, 1, False)
            Dim point As New Point(cell.X + 4, cell.Y + 4)

            Dim row As UltraGridRow = UltraGridHelper.GetRowFromPoint(grid, point, False)
            Dim column As UltraGridColumn = UltraGridHelper.GetColumnFromPoint(grid, point, False)

            Assert.Equal("Office 2", row.Cells("Location").Value)
            Assert.Equal("Location", column.Key)
        End Using
    End Sub

    <Fact>
    Public Sub ScreenPoint_IsTakenToTheGridFirst()
        Using form As New Form()
            Dim grid As UltraGrid = ShowGrid(form)
            Dim cell As Rectangle = grid.GridView.GetCellDisplayRectangle(0, 0, False)

            ' PointToScreen turns the client point into screen coordinates, and True tells the
            ' helper to map it back onto the grid before the lookup.
            Dim row As UltraGridRow = UltraGridHelper.GetRowFromPoint(grid, grid.PointToScreen(New Point(cell.X + 4, cell.Y + 4)), True)

            Assert.Equal("4100", row.Cells("Extension").Value)
        End Using
    End Sub

    <Fact>
    Public Sub PointOnAHeader_GivesNoRow_ButItsColumn()
        Using form As New Form()
            Dim grid As UltraGrid = ShowGrid(form)
            ' Column 0 with row -1 points at the Extension header, so there is a column under the
            ' point but no row.
            Dim header As Rectangle = grid.GridView.GetCellDisplayRectangle(0, -1, False)
            Dim point As New Point(header.X + 4, header.Y + 4)

            Assert.Null(UltraGridHelper.GetRowFromPoint(grid, point, False))
            Assert.Equal("Extension", UltraGridHelper.GetColumnFromPoint(grid, point, False).Key)
        End Using
    End Sub
End Class
