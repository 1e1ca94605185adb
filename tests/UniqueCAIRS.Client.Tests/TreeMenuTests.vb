Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The tree of a menu list: its load sends one batch of the bands' lists and shows the rows the
''' batch returns (the load is answered as SiteSelectionManager's custom load answers it).
''' </summary>
Public Class TreeMenuTests

    ''' <summary>A list as the server returns it.</summary>
    Private Shared Function ListDataSet() As DataSet
        Dim t As New DataTable("Building")
        t.Columns.Add("GUID", GetType(Guid))
        t.Columns.Add("Building_Name", GetType(String))
        t.Rows.Add(New Guid("5eed0000-0000-4000-8000-000000000001"), "North Hall")
        t.Rows.Add(New Guid("5eed0000-0000-4000-8000-000000000002"), "South Hall")
        Dim ds As New DataSet
        ds.Tables.Add(t)
        Return ds
    End Function

    ''' <summary>Answers the tree's batch: the top band's list gets the rows; the batch is kept for the test.</summary>
    Private Class ListLoad
        Public Batch As Unique.Utilities.ModelState
        Public Sub Load(ByVal model As Unique.Utilities.ModelState)
            Batch = model
            DirectCast(model.ModelList(0), Unique.Utilities.ModelState).HashTable("DataSet") = ListDataSet()
        End Sub
    End Class

    <Fact>
    Public Sub ATreeSendsItsListInOneBatchAndShowsTheRows()
        Using f As New Form, grid As New UltraGrid
            f.Controls.Add(grid)
            f.Show()
            Dim load As New ListLoad
            Dim tree As New UniqueGridTreeController(grid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("Building.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), AddressOf load.Load)

            Assert.True(tree.LoadData(New List(Of Unique.Utilities.UniqueModelStateItem) From {Unique.Utilities.UniqueModelStateItem.CreateForConstant("FormDisplayOptions", 2)}))

            Assert.Equal("Maintenance.PerformMultipleActions", load.Batch.ActionKey)
            Dim list = DirectCast(load.Batch.ModelList(0), Unique.Utilities.ModelState)
            Assert.Equal("Building.LIST", list.ActionKey)
            Assert.Equal(2, list.HashTable("FormDisplayOptions"))
            Assert.Equal({"North Hall", "South Hall"}, grid.Rows.Cast(Of UltraGridRow).Select(Function(r) CStr(r.Cells("Building_Name").Value)))
            Assert.Equal("South Hall", tree.RowManagerForGridRow(grid.Rows(1))("Building_Name"))
        End Using
    End Sub

End Class
