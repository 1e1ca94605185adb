Imports System.Reflection
Imports System.Windows.Forms
Imports Related = Unique.CAIRS.Common.Schema.View.RelatedOrdersAndTroubles

''' <summary>The list of the orders and troubles related to a component (frmListRelatedOrdersAndTroubles).</summary>
Public Class RelatedOrdersAndTroublesListTests

    ''' <summary>The list with its orders given here; the work order form its double click opens is noted instead of shown.</summary>
    Private Class RelatedList
        Inherits CAIRS.frmListRelatedOrdersAndTroubles

        Public ReadOnly Opened As New List(Of Guid)

        Public Sub New()
            MyBase.New(Guid.NewGuid())
        End Sub

        Protected Overrides Function EditRecord_DoEdit(ByVal recordGuid As Guid) As Boolean
            Opened.Add(recordGuid)
            Return True
        End Function
    End Class

    ''' <summary>The user double-clicks the second order of the list (as RelatedOrdersAndTroubles gives it): that order opens.</summary>
    <Fact>
    Public Sub ADoubleClickedOrderOpensWithItsGuid()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using form As New RelatedList()
                Dim orders As New DataSet()
                Dim t As DataTable = orders.Tables.Add(Related.ViewNameShared)
                t.Columns.Add(Related.Fields.Guid.ToString, GetType(Guid))
                t.Columns.Add(Related.Fields.RecordGUID.ToString, GetType(Guid))
                t.Columns.Add(Related.Fields.WorkOrderNumber.ToString, GetType(String))
                Dim component As Guid = Guid.NewGuid()
                t.Rows.Add(Guid.NewGuid(), component, "WO-0001")
                Dim second As Guid = Guid.NewGuid()
                t.Rows.Add(second, component, "WO-0002")
                form.Show()
                form.LoadList(orders)
                Application.DoEvents()

                Dim grid As DataGridView = DirectCast(form.Controls.Find("grdRelatedOrders", True)(0), CAIRS.GridControl).UltraGrid.GridView
                Dim column As Integer = grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First().Index
                grid.Focus()
                grid.CurrentCell = grid.Rows(1).Cells(column)
                grid.Rows(1).Selected = True
                GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(column, 1)})

                Assert.Equal({second}, form.Opened)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

End Class
