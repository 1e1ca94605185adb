' Places a GridMultiEditControl on a shown form, binds it to a UniqueGridTreeController that fills
' its data through Load, then selects two rows. It checks that the grpEditAll group's text becomes
' EditAllSelectedCaption. Messages stay suppressed for the test's length and are switched back on
' in Finally.
Imports System.Windows.Forms
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The grid with its edit-all group (GridMultiEditControl) on a loaded tree, as the profile's menu list uses it: the
''' group's title tells whether an edit reaches every row or only the selected ones.
''' </summary>
Public Class GridMultiEditControlTests

    ''' <summary>
    ''' Serves as the tree's load callback. A Maintenance.PerformMultipleActions model has each
    ''' model in its ModelList filled, and any other model is filled itself. Each gets a three-row
    ''' Template DataSet under the "DataSet" key.
    ''' </summary>
    Private Shared Sub Load(ByVal model As Unique.Utilities.ModelState)
        For Each m As Unique.Utilities.ModelState In If(model.ActionKey = "Maintenance.PerformMultipleActions", model.ModelList.Cast(Of Unique.Utilities.ModelState), {model})
            Dim t As New DataTable("Template")
            t.Columns.Add("GUID", GetType(Guid))
            t.Columns.Add("Template", GetType(String))
            t.Rows.Add(Guid.NewGuid(), "Install")
            t.Rows.Add(Guid.NewGuid(), "Removal")
            t.Rows.Add(Guid.NewGuid(), "Move")
            t.AcceptChanges()
            Dim ds As New DataSet
            ds.Tables.Add(t)
            m.HashTable("DataSet") = ds
        Next
    End Sub

    <Fact>
    Public Sub SelectingSeveralRowsOfATreeTitlesTheGroupForTheSelectedRows()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using f As New Form, grid As New CAIRS.GridMultiEditControl
                f.Controls.Add(grid)
                f.Show()
                Dim tree As New UniqueGridTreeController(grid.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("Template.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), AddressOf Load)
                ' LoadData has to report success before InitControl receives the tree.
                Assert.True(tree.LoadData())
                grid.InitControl(tree)

                ' Two of the three rows are selected, so the caption for selected rows is the
                ' expected one.
                grid.UltraGrid.Rows(0).Selected = True
                grid.UltraGrid.Rows(1).Selected = True

                Assert.Equal(2, grid.UltraGrid.Selected.Rows.Count)
                Assert.Equal(grid.EditAllSelectedCaption, grid.Controls.Find("grpEditAll", True).Single().Text)
            End Using
        Finally
            ' Runs even when an assertion fails, so later tests see messages again.
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

End Class
