' Checks that cancelling BeforeCellDataUpdated rolls a tree cell edit back. A tree controller is
' loaded through Load with a one-row Template table, and a handler that sets Cancel on every call
' is attached. Setting the row's Template value must then leave the bound data row undeleted and
' still holding Install.
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' A tree's BeforeCellDataUpdated handler that refuses an edit (a work flow's duplicate check sets
''' Cancel) keeps the row as it was: the edit is not applied and the row is not deleted.
''' </summary>
Public Class TreeCellEditCancelTests

    Private Shared Sub Load(ByVal model As Unique.Utilities.ModelState)
        ' Load answers either a Maintenance.PerformMultipleActions batch, filling each state in
        ' its ModelList, or a single state; each state gets its own one-row DataSet under the
        ' DataSet key.
        For Each m As Unique.Utilities.ModelState In If(model.ActionKey = "Maintenance.PerformMultipleActions", model.ModelList.Cast(Of Unique.Utilities.ModelState), {model})
            Dim t As New DataTable("Template")
            t.Columns.Add("GUID", GetType(Guid))
            t.Columns.Add("Template", GetType(String))
            t.Rows.Add(Guid.NewGuid(), "Install")
            t.AcceptChanges()
            Dim ds As New DataSet
            ds.Tables.Add(t)
            m.HashTable("DataSet") = ds
        Next
    End Sub

    <Fact>
    Public Sub ARefusedCellEditLeavesTheRowUndeleted()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using f As New Form, grid As New UltraGrid
                f.Controls.Add(grid)
                f.Show()
                Dim tree As New UniqueGridTreeController(grid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("Template.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), AddressOf Load)
                Assert.True(tree.LoadData())
                AddHandler tree.BeforeCellDataUpdated, Sub(s, e) e.Cancel = True
                Dim row = tree.RootRowsCollection(0)
                Assert.Equal("Install", row("Template"))

                row("Template") = "Removal"

                ' The row's Tag holds its UniqueRowManager, whose RelatedDataRow is the DataTable
                ' row the refused edit would have changed.
                Dim data As DataRow = DirectCast(row.Tag, UniqueRowManager).RelatedDataRow
                Assert.NotEqual(DataRowState.Deleted, data.RowState)
                Assert.Equal("Install", data("Template"))
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

End Class
