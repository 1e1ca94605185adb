Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities

''' <summary>The order/trouble report: a summary row per circuit, the orders and troubles of the circuit below it.</summary>
Public Class OrderTroubleReportMenuTests

    ''' <summary>
    ''' The report as the navigation bar makes it, its tree built and loaded as InitForm does, the lists answered here
    ''' as the report's lists answer them (a tree of the form's own would send them through the client facade).
    ''' </summary>
    Private Class ReportMenu
        Inherits CAIRS.FrmOrderTroubleReportMenu

        Public ReadOnly Requests As New List(Of ModelState)

        Public Sub New()
            MyBase.New(New CAIRS.NewCAIRSMenuFormEventArgs())
        End Sub

        Public Function LoadTree() As UniqueGridTreeController
            Dim tree As New UniqueGridTreeController(m_UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(CreateTreeController_DetermineListAction(ListActionKey), Nothing, Nothing, Nothing, Nothing, Nothing), AddressOf Answer)
            CreateTreeControllerChildBands(tree)
            LoadTreeDataAsync(tree)
            Return tree
        End Function

        Public Sub Open(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
            EditSelectedRecord_CreateAndShowEditForm(row)
        End Sub

        Private Sub Answer(ByVal model As ModelState)
            For Each list As ModelState In If(model.ModelList.Count > 0, model.ModelList.Cast(Of ModelState), {model})
                Requests.Add(list)
                Dim t As New DataTable("WorkOrderListView")
                If list.ActionKey = Unique.CAIRS.Common.Actions.WorkOrderMain.ListReportSummary Then
                    t.Columns.Add("UCASE_tblworkorder_Report_CircuitId", GetType(String))
                    t.Columns.Add("Total_Records", GetType(Integer))
                    t.Rows.Add("CKT-1", 2)
                Else
                    t.Columns.Add("GUID", GetType(Guid))
                    t.Columns.Add("Order_Number", GetType(String))
                    t.Rows.Add(Guid.NewGuid(), "WO-0001")
                    t.Rows.Add(Guid.NewGuid(), "TT-0001")
                End If
                list.HashTable("DataSet") = New DataSet()
                DirectCast(list.HashTable("DataSet"), DataSet).Tables.Add(t)
            Next
        End Sub
    End Class

    <Fact>
    Public Sub ASummaryRowOpensNoRecordAndExpandingItLoadsTheOrdersAndTroublesOfItsCircuit()
        Dim shown As New List(Of CAIRS.DisplayMessageArgs)
        Dim record As CAIRS.DisplayMessage.MessageBoxShownEventHandler = Sub(a) shown.Add(a)
        AddHandler CAIRS.DisplayMessage.MessageBoxShown, record
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using form As New ReportMenu(), closer As New System.Windows.Forms.Timer With {.Interval = 200}
                ' An error box (WinController's) is closed, so that an open that shows one fails the test instead of waiting.
                AddHandler closer.Tick, Sub() System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
                closer.Start()
                form.Show()
                Dim tree = form.LoadTree()
                Dim summaryRow = form.GetUltraGrid().Rows(0)

                form.Open(summaryRow)
                Assert.Equal("Summary data is not editable.", shown.Single().Message)

                ' The grid asks the data source for the children of the row it expands; the first cell it asks for loads them.
                Dim children = tree.GridRowDataSource(summaryRow).GetChildRows(0)
                Dim firstAsk As Object = children(0)("GUID")
                Assert.Equal({"WO-0001", "TT-0001"}, {children(0)("Order_Number"), children(1)("Order_Number")})
                Assert.Equal(Unique.CAIRS.Common.Actions.WorkOrderMain.ListReport, form.Requests.Last().ActionKey)
                Assert.Equal("CKT-1", form.Requests.Last().HashTable("UCASE_tblworkorder_Report_CircuitId"))
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            RemoveHandler CAIRS.DisplayMessage.MessageBoxShown, record
        End Try
    End Sub

End Class
