' Two menu subclasses stand in for the server with Answer methods that fill each requested
' ModelState's "DataSet". The report menu gets one summary row and two orders. The organization
' menu gets the organizations whose parent matches the request. The tests expand grid rows and
' read the child rows the tree loads beneath them. The report menu also replaces the record-open
' step, noting GUIDs instead. Message boxes are suppressed, and shared state is put back in
' Finally.
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Utilities

''' <summary>The menus' trees as their grids show them: a row expanded shows the rows of its child band beneath it.</summary>
Public Class GridChildRowsMenuTests

    ''' <summary>The order/trouble report with its lists answered here: one summary row, two orders of its circuit.</summary>
    Private Class ReportMenu
        Inherits CAIRS.FrmOrderTroubleReportMenu

        Public Sub New()
            MyBase.New(New CAIRS.NewCAIRSMenuFormEventArgs())
        End Sub

        Public Sub LoadTree()
            ' Builds a tree on the menu's grid with the list action the menu picks for its key.
            ' Answer serves as the load delegate, then the child bands are added and the load
            ' starts.
            Dim tree As New UniqueGridTreeController(m_UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(CreateTreeController_DetermineListAction(ListActionKey), Nothing, Nothing, Nothing, Nothing, Nothing), AddressOf Answer)
            CreateTreeControllerChildBands(tree)
            LoadTreeDataAsync(tree)
        End Sub

        ''' <summary>Whether the menu's open takes the row for a record (its detail band's), not for summary data.</summary>
        Public Function OpensAsRecord(ByVal row As UltraGridRow) As Boolean
            ' The menu's default property, given the row, decides the answer.
            Return Me(row)
        End Function

        ''' <summary>The menu's tree as InitForm makes and loads it (CreateTreeController, the detail band below the summary band, LoadTreeDataAsync), its lists answered here.</summary>
        Public Sub LoadAsTheMenuDoes()
            m_treeController = CreateTreeController(ListActionKey)
            ' CreateTreeController makes its own load delegate. The private m_customLoadDelegate
            ' field is replaced by reflection so that every load goes to Answer.
            GetType(UniqueGridTreeController).GetField("m_customLoadDelegate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(m_treeController, New UniqueGridTreeController.LoadDataDelegate(AddressOf Answer))
            CreateTreeControllerChildBands(m_treeController)
            LoadTreeDataAsync(m_treeController)
        End Sub

        ''' <summary>The GUIDs the menu's open looked its orders up with (WorkOrder.SELECT.DTO's GUID, SelectedGuidInRow), noted in place of that look-up, which needs a database.</summary>
        Public ReadOnly Opened As New List(Of Guid)

        Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As UltraGridRow)
            ' Only a row the menu takes as a record is noted with its GUID; any other row goes to
            ' the base open.
            If Me(row) Then Opened.Add(SelectedGuidInRow(row)) Else MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
        End Sub

        Private Sub Answer(ByVal model As ModelState)
            ' A batched model answers each entry of its ModelList; a model with no list answers
            ' itself.
            For Each list As ModelState In If(model.ModelList.Count > 0, model.ModelList.Cast(Of ModelState), {model})
                Dim t As New DataTable("WorkOrderListView")
                ' The summary action gets the summary columns. Every other list gets GUID and
                ' Order_Number with two rows, which appear beneath the summary row.
                If list.ActionKey = Unique.CAIRS.Common.Actions.WorkOrderMain.ListReportSummary Then
                    t.Columns.Add("UCASE_tblworkorder_Report_CircuitId", GetType(String))
                    t.Columns.Add("Total_Records", GetType(Integer))
                    ' Orders with no circuit, as a database's first orders (the summary's totals row sums its first column).
                    t.Rows.Add("", 2)
                Else
                    t.Columns.Add("GUID", GetType(Guid))
                    t.Columns.Add("Order_Number", GetType(String))
                    t.Rows.Add(Guid.NewGuid(), "WO-0001")
                    t.Rows.Add(Guid.NewGuid(), "TT-0001")
                End If
                ' The table goes into a new DataSet stored under the model's "DataSet" key.
                list.HashTable("DataSet") = New DataSet()
                DirectCast(list.HashTable("DataSet"), DataSet).Tables.Add(t)
            Next
        End Sub
    End Class

    ''' <summary>The organization menu with its lists answered as 018's Organization answers them: a top organization and three levels below it.</summary>
    Private Class OrganizationMenu
        Inherits CAIRS.FrmBasicOrganizationMenu

        ''' <summary>
        ''' Each entry is a GUID, a parent GUID (Nothing for the top one) and a name. Each entry is
        ''' the parent of the next, so the chain is four deep.
        ''' </summary>
        Private Shared ReadOnly Orgs As Object()() = {New Object() {New Guid("69000000-0000-4000-8000-000000000000"), Nothing, "Top Org"},
            New Object() {New Guid("69000000-0000-4000-8000-000000000001"), New Guid("69000000-0000-4000-8000-000000000000"), "Child Division"},
            New Object() {New Guid("69000000-0000-4000-8000-000000000002"), New Guid("69000000-0000-4000-8000-000000000001"), "Grandchild Branch"},
            New Object() {New Guid("69000000-0000-4000-8000-000000000003"), New Guid("69000000-0000-4000-8000-000000000002"), "Great Section"}}

        Public Sub New()
            MyBase.New(New CAIRS.NewCAIRSMenuFormEventArgs())
        End Sub

        Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As UniqueGridTreeController
            Return New UniqueGridTreeController(grdPickList.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(listActionKey, Nothing, Nothing, Nothing, Nothing, "Organization"), AddressOf Answer)
        End Function

        Private Shared Sub Answer(ByVal model As ModelState)
            For Each list As ModelState In If(model.ModelList.Count > 0, model.ModelList.Cast(Of ModelState), {model})
                Dim t As New DataTable("OrgData")
                t.Columns.Add("GUID", GetType(Guid))
                t.Columns.Add("ParentGUID", GetType(Guid))
                t.Columns.Add("Organization_Name", GetType(String))
                ' The root list asks for parent Nothing. Any other list uses the GUID in its
                ' model's HashTable, or Guid.Empty if none, which matches no entry and gives no
                ' rows.
                Dim parent As Object = If(list.ActionKey = "Organization.LIST.Root", Nothing, If(TypeOf list.HashTable("GUID") Is Guid, list.HashTable("GUID"), Guid.Empty))
                For Each entry In Orgs
                    ' Object.Equals(Nothing, Nothing) is True, so the root list returns "Top Org",
                    ' its parent stored as DBNull.
                    If Object.Equals(entry(1), parent) Then t.Rows.Add(entry(0), If(entry(1), DBNull.Value), entry(2))
                Next
                list.HashTable("DataSet") = New DataSet()
                DirectCast(list.HashTable("DataSet"), DataSet).Tables.Add(t)
            Next
        End Sub
    End Class

    <Fact>
    Public Sub TheOrderReportsSummaryRowExpandedShowsItsOrdersWhichOpenAsRecords()
        Dim shown As New List(Of String)
        Dim record As CAIRS.DisplayMessage.MessageBoxShownEventHandler = Sub(a) shown.Add(a.Message)
        AddHandler CAIRS.DisplayMessage.MessageBoxShown, record
        ' Suppressing messages keeps any message box from stopping the test; the handler above
        ' still records what would have been shown.
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using form As New ReportMenu()
                form.Show()
                form.LoadTree()
                ' DoEvents gives queued UI messages a turn before the grid is read.
                System.Windows.Forms.Application.DoEvents()
                Dim grid As UltraGrid = form.GetUltraGrid()
                Dim summaryRow As UltraGridRow = grid.Rows(0)
                ' The "+" in the header cell shows the summary row as expandable before it is
                ' expanded.
                Assert.Equal("+", grid.GridView.Rows(0).HeaderCell.Value)
                summaryRow.Expanded = True
                Assert.True(summaryRow.Expanded)
                ' The first child band holds the orders Answer returned for the detail list, in
                ' the order added.
                Dim orders As RowsCollection = summaryRow.ChildBands(0).Rows
                Assert.Equal({"WO-0001", "TT-0001"}, orders.Cast(Of UltraGridRow).Select(Function(r) CStr(r.Cells("Order_Number").Value)))
                Assert.Same(summaryRow, orders(1).ParentRow)
                ' An order row opens as a record, while the summary row does not.
                Assert.True(form.OpensAsRecord(orders(1)))
                Assert.False(form.OpensAsRecord(summaryRow))
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            RemoveHandler CAIRS.DisplayMessage.MessageBoxShown, record
        End Try
    End Sub

    <Fact>
    Public Sub AnOrderDoubleClickedBelowTheSummaryRowIsOpenedWithItsGuid()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using form As New ReportMenu()
                form.Show()
                form.LoadAsTheMenuDoes()
                System.Windows.Forms.Application.DoEvents()
                Dim summaryRow As UltraGridRow = form.GetUltraGrid().Rows(0)
                summaryRow.Expanded = True
                ' Row 1 beneath the summary row is "TT-0001".
                Dim trouble As UltraGridRow = summaryRow.ChildBands(0).Rows(1)

                ' The user's double click on the order's first cell (in the rows shown beneath the summary row): the row is pressed, made active and selected, then double-clicked.
                Dim view = DirectCast(trouble.GetType().GetProperty("View", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(trouble), System.Windows.Forms.DataGridView)
                ' The first visible column in display order, so the simulated click lands on the
                ' leftmost shown cell.
                Dim column As Integer = view.Columns.Cast(Of System.Windows.Forms.DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First().Index
                ' OnCellMouseDown is protected, so it is invoked by reflection on the child rows'
                ' DataGridView, for row 1 with the left button.
                GetType(System.Windows.Forms.DataGridView).GetMethod("OnCellMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(view, {New System.Windows.Forms.DataGridViewCellMouseEventArgs(column, 1, 1, 1, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 1, 1, 0))})
                view.Focus()
                view.CurrentCell = view.Rows(1).Cells(column)
                view.Rows(1).Selected = True
                ' The double click on row 1 reaches the overridden open step, which notes the
                ' row's GUID instead of opening a form.
                GetType(System.Windows.Forms.DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(view, {New System.Windows.Forms.DataGridViewCellEventArgs(column, 1)})

                ' Exactly one GUID is noted, and it is the one in the trouble order's GUID cell.
                Assert.Equal({DirectCast(trouble.Cells("GUID").Value, Guid)}, form.Opened)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

    <Fact>
    Public Sub TheOrganizationTreesTopOrganizationExpandsDownThreeLevels()
        ' The signed-in privileges are saved and replaced by a system administrator's; Finally
        ' restores them.
        Dim signedIn = ApplicationData.Privileges
        ApplicationData.Privileges = New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid(), .IsSystemAdministrator = True}}
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using form As New OrganizationMenu()
                form.Show()
                ' Changing to the Organization Tree view loads the root list, so Rows(0) is "Top
                ' Org".
                form.ChangeView("Organization Tree")
                Dim row As UltraGridRow = form.GetUltraGrid().Rows(0)
                Dim names As New List(Of String)
                ' Each pass expands the current row and steps to its first child: Child Division,
                ' then Grandchild Branch, then Great Section.
                For level As Integer = 1 To 3
                    row.Expanded = True
                    row = row.ChildBands(0).Rows(0)
                    names.Add(CStr(row.Cells("Organization_Name").Value))
                Next
                Assert.Equal({"Child Division", "Grandchild Branch", "Great Section"}, names)
                ' Three ParentRow steps from the deepest row lead back to the root row.
                Assert.Equal("Top Org", CStr(row.ParentRow.ParentRow.ParentRow.Cells("Organization_Name").Value))
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            ApplicationData.Privileges = signedIn
        End Try
    End Sub

End Class
