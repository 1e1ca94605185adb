Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' A tree whose child band takes its key from the parent row (a building's connection service: the
''' path ranges of each service's terminal): its list is never asked without that key, and each parent
''' row shows its own child rows.
''' </summary>
Public Class ConnectionServiceTreeTests

    Friend Shared ReadOnly T1 As New Guid("5eed0000-0000-4000-8000-0000000000a1")
    Friend Shared ReadOnly T2 As New Guid("5eed0000-0000-4000-8000-0000000000a2")

    ''' <summary>Answers the lists as the server does (a failed list of a batch keeps its exception): the child list casts its "GUID" key, as the range list does.</summary>
    Friend Class TerminalLoad
        Public Terminals As New List(Of Guid) From {T1, T2}
        Public Asked As New List(Of Guid)
        Public Sub Load(ByVal model As Unique.Utilities.ModelState)
            If model.ActionKey = "Maintenance.PerformMultipleActions" Then
                For Each m As Unique.Utilities.ModelState In model.ModelList
                    Try
                        Answer(m)
                    Catch ex As Exception
                        m.Exception = ex
                    End Try
                Next
            Else
                Answer(model)
            End If
        End Sub
        Private Sub Answer(ByVal m As Unique.Utilities.ModelState)
            Dim t As DataTable
            If m.ActionKey = "Terminal.LIST" Then
                t = New DataTable("Terminal")
                t.Columns.Add("GUID", GetType(Guid))
                For Each g As Guid In Terminals
                    t.Rows.Add(g)
                Next
            Else
                Dim terminal As Guid = DirectCast(m.HashTable("GUID"), Guid)
                Asked.Add(terminal)
                t = New DataTable("Path")
                t.Columns.Add("GUID", GetType(Guid))
                t.Columns.Add("Path_Name", GetType(String))
                If terminal = T1 Then
                    t.Rows.Add(Guid.NewGuid(), "P-11")
                    t.Rows.Add(Guid.NewGuid(), "P-12")
                End If
            End If
            Dim ds As New DataSet
            ds.Tables.Add(t)
            m.HashTable("DataSet") = ds
        End Sub
    End Class

    Friend Shared Function NewTree(ByVal grid As UltraGrid, ByVal load As TerminalLoad, ByRef childBand As ZenleMexBand) As UniqueGridTreeController
        Dim tree As New UniqueGridTreeController(grid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("Terminal.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), AddressOf load.Load)
        childBand = tree.PrimaryBand.AddChildBand(New CAIRS.ControlUtilities.Generic.UniqueActionSet("Path.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        childBand.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("GUID", "GUID"))
        Return tree
    End Function

    ''' <summary>The child rows' names; reading the first cell asks for the rows, as the grid does when the row opens.</summary>
    Friend Shared Function Names(ByVal rows As UltraDataRowsCollection) As List(Of String)
        If rows.Count > 0 Then rows(0).GetCellValue(0)
        Return Enumerable.Range(0, rows.Count).Select(Function(i) CStr(rows(i)("Path_Name"))).ToList()
    End Function

    <Fact>
    Public Sub TheChildListIsAskedWithAParentRowsKeyAndEachRowShowsItsOwnRows()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using f As New Form, grid As New UltraGrid
                f.Controls.Add(grid)
                f.Show()
                Dim load As New TerminalLoad
                Dim childBand As ZenleMexBand = Nothing
                Dim tree = NewTree(grid, load, childBand)

                Assert.True(tree.LoadData())
                Assert.Equal({T1}, load.Asked)

                Assert.Equal({"P-11", "P-12"}, Names(tree.RootRowsCollection(0).GetChildRows(childBand.RelatedUltraDataBand)))
                Assert.Empty(Names(tree.RootRowsCollection(1).GetChildRows(childBand.RelatedUltraDataBand)))
                Assert.Equal({T1, T1, T2}, load.Asked)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

End Class
