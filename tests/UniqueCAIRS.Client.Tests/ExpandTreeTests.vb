Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' A work flow's Expand Tree (FrmWorkFlowDetail.ExpandTree): FetchAllDataFromServer(Nothing) loads the
''' whole tree, each top row's child rows too, on a tree loaded once empty and again for its record.
''' </summary>
Public Class ExpandTreeTests

    <Fact>
    Public Sub FetchAllLoadsTheChildRowsOfEveryTopRowOfTheRecordsTree()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using f As New Form, grid As New UltraGrid
                f.Controls.Add(grid)
                f.Show()
                Dim load As New ConnectionServiceTreeTests.TerminalLoad With {.Terminals = New List(Of Guid)}
                Dim childBand As ZenleMexBand = Nothing
                Dim tree = ConnectionServiceTreeTests.NewTree(grid, load, childBand)
                ' Loaded first with no record (no rows), then for the record, as the work flow's tree is.
                Assert.True(tree.LoadData())
                load.Terminals.AddRange({ConnectionServiceTreeTests.T1, ConnectionServiceTreeTests.T2})
                Assert.True(tree.LoadData(Guid.NewGuid()))
                Assert.Equal(2, grid.Rows.Count)

                Assert.True(tree.FetchAllDataFromServer(Nothing, False))

                Dim first = tree.RootRowsCollection(0).GetChildRows(childBand.RelatedUltraDataBand)
                Assert.Equal(2, first.Count)
                Assert.All(Enumerable.Range(0, 2), Sub(i) Assert.IsType(Of UniqueRowManager)(first(i).Tag))
                Assert.Equal(0, tree.RootRowsCollection(1).GetChildRows(childBand.RelatedUltraDataBand).Count)
                Assert.Equal({"P-11", "P-12"}, ConnectionServiceTreeTests.Names(first))
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

End Class
