Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' A tree menu's reload after an edit window saved or deleted (CAIRSMenuTreeForm.RefreshData calls
''' ReloadData): the grid shows the rows the list returns now.
''' </summary>
Public Class TreeMenuReloadTests

    ''' <summary>Answers the tree's batch with the names the list holds at the time.</summary>
    Private Class ListLoad
        Public Names As New List(Of String) From {"Acme", "Bell", "Cray"}
        Public Sub Load(ByVal model As Unique.Utilities.ModelState)
            Dim t As New DataTable("Manufacturer")
            t.Columns.Add("GUID", GetType(Guid))
            t.Columns.Add("Manufacturer_Name", GetType(String))
            For Each n As String In Names
                t.Rows.Add(Guid.NewGuid(), n)
            Next
            Dim ds As New DataSet
            ds.Tables.Add(t)
            DirectCast(model.ModelList(0), Unique.Utilities.ModelState).HashTable("DataSet") = ds
        End Sub
    End Class

    Private Shared Function Shown(ByVal grid As UltraGrid) As List(Of String)
        Return grid.Rows.Cast(Of UltraGridRow).Select(Function(r) CStr(r.Cells("Manufacturer_Name").Value)).ToList()
    End Function

    <Fact>
    Public Sub AReloadShowsTheRowsSavedAndDeletedSinceTheLoad()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using f As New Form, grid As New UltraGrid
                f.Controls.Add(grid)
                f.Show()
                Dim load As New ListLoad
                Dim tree As New UniqueGridTreeController(grid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("Manufacturer.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), AddressOf load.Load)
                Assert.True(tree.LoadData())

                load.Names.Add("Dell")
                Assert.True(tree.ReloadData())
                Assert.Equal(load.Names, Shown(grid))

                ' The last row was open when it was deleted.
                grid.ActiveRow = grid.Rows(3)
                load.Names.Remove("Dell")
                Assert.True(tree.ReloadData())
                Assert.Equal(load.Names, Shown(grid))
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

End Class
