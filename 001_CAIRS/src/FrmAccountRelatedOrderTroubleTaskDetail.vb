' Shows the orders, troubles and tasks of one billing account in three read-only grids, each
' filled asynchronously by its own grid tree controller. The constructor fills each tab's filter
' option set, restores its last saved choice and only then hooks its change handler. LoadData
' stores the account GUID and starts all three loads. Each load rebuilds that tab's controller and
' passes the GUID plus an optional search group derived from the tab's filter. When data arrives,
' the tab's search control is bound to the new controller, and double-clicking a row opens a
' detail form for that row's GUID.
Imports CAIRS.ControlUtilities.UtilityEnums
Imports Unique.CAIRS.Common.Schema.Base
Imports Unique.CAIRS.Common.Schema.View
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports CAIRS.ControlUtilities.Storage.SimpleSetting
Imports Unique.CAIRS.Common

Public Class FrmAccountRelatedOrderTroubleTaskDetail
    Inherits CAIRSDetailsFormBase
    Implements IStandardReadOnlyDataForm


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitFilterOptions()

        'Set the layout managers
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    Private Sub InitFilterOptions()
        InitOrderFilterOptions()
        InitTroubleFilterOptions()
        InitTaskFilterOptions()
    End Sub


#Region "Interfaces"
    ''' <summary>
    ''' The three loads are started one after another without waiting, so they can complete in any
    ''' order.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As System.Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData

        ' Must be set before the loads start, because each load reads it through
        ' LoadData_InitCommonModelKeys.
        BillingAccountGuid = recordGuid

        LoadOrdersAsync()

        LoadTroublesAsync()

        LoadTasksAsync()

        ' The result does not depend on whether any of the asynchronous loads succeeds.
        Return True

    End Function
#End Region

#Region "Form Data"
    Private Property BillingAccountGuid As Guid

    ''' <summary>
    ''' Builds a new list on every call, so the filter keys one tab appends never leak into another
    ''' tab's query.
    ''' </summary>
    Private Function LoadData_InitCommonModelKeys() As List(Of UniqueModelStateItem)
        Dim list As New List(Of UniqueModelStateItem)

        list.Add(UniqueModelStateItem.CreateForConstant("GUID", BillingAccountGuid))

        Return list
    End Function
#End Region

#Region "Orders Tab"
    ''' <summary>
    ''' The implicit values (Active = 0 up to PastDue = 4) are the integers saved as settings, so
    ''' reordering members changes how a saved choice is read back.
    ''' </summary>
    Public Enum OrderFilterOptions
        Active
        Closed
        Held
        All
        PastDue
    End Enum
    ''' <summary>
    ''' Each tab has its own key, so each remembers its filter independently.
    ''' </summary>
    Private Const mc_OrderFilterSettingKey As String = "BillingAccountOrderFilter"

    Private Sub InitOrderFilterOptions()
        optOrders.Items.Clear()
        optOrders.Items.Add(OrderFilterOptions.Active, "Active")
        optOrders.Items.Add(OrderFilterOptions.Closed, "Closed")
        optOrders.Items.Add(OrderFilterOptions.Held, "On Hold")
        optOrders.Items.Add(OrderFilterOptions.All, "All")
        optOrders.Items.Add(OrderFilterOptions.PastDue, "Past Due")

        Try
            ' A saved value of 0 selects Active, the first member.
            Dim settingMgr As New SimpleSettingManager(Of Integer)(0)

            optOrders.Value = settingMgr.LoadSetting(mc_OrderFilterSettingKey)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

        ' The handler is attached after the saved value is assigned, so restoring the choice does
        ' not start a load before LoadData has set the account GUID.
        AddHandler optOrders.ValueChanged, AddressOf optOrders_ValueChanged
    End Sub
    ''' <summary>
    ''' Reloads first and then saves, so a failure while saving shows an error but the grid still
    ''' reflects the new filter.
    ''' </summary>
    Private Sub optOrders_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadOrdersAsync()

        Try
            Dim settingMgr As New SimpleSettingManager(Of Integer)(0)

            settingMgr.SaveSetting(mc_OrderFilterSettingKey, CInt(optOrders.Value))
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whichever controller instance the field
    ''' currently holds.
    ''' </summary>
    Private WithEvents m_treeOrders As UniqueGridTreeController
    Private Sub LoadOrdersAsync()
        ' Passing Nothing unbinds the search control from the controller that is about to be
        ' disposed.
        srchOrders.InitControl(Nothing, String.Empty, True, False) 'Do First because it sets a filter on the grid

        ' Each filter change calls this again, so the previous controller on the same grid is
        ' disposed before a new one replaces it.
        ObjectHelper.DisposeExistingObject(m_treeOrders)
        m_treeOrders = New UniqueGridTreeController(grdOrders.UltraGrid,
                                                    New UniqueActionSet("BillingAccount.LIST.OrdersForAccount", Nothing, Nothing, Nothing, Nothing, "Orders"))

        Dim modelKeyList As List(Of UniqueModelStateItem) = LoadData_InitCommonModelKeys()

        LoadOrdersAsync_AddOrderModelKeys(modelKeyList)

        ' Starts loading and returns at once; the results arrive through AfterDataLoaded.
        m_treeOrders.LoadDataAsync(modelKeyList)
    End Sub
    Private Sub m_treeOrders_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeOrders.AfterDataLoaded
        ' The load is asynchronous and can finish after the form has closed, so disposed controls
        ' are not touched.
        If Me.IsDisposed Then
            Exit Sub
        End If

        ' Binds the search box to the freshly loaded controller only once its data exists.
        srchOrders.InitControl(m_treeOrders, False)
    End Sub
    Private Sub LoadOrdersAsync_AddOrderModelKeys(ByVal lstParams As List(Of UniqueModelStateItem))
        Dim fldName As String = WorkOrderListView.Fields.Current_Status.ToString

        ' Starts as an And group; only the Closed case replaces it with an Or group so that either
        ' closing status matches.
        Dim grp As New Group(SearchOperator.[And])

        ' A value outside the enum, for example 7, matches no case, leaves the group empty and
        ' therefore loads unfiltered, like All.
        Select Case CurrentOrderFilter
            Case OrderFilterOptions.Active
                grp.AddItemToSearch(New Item(fldName, "=", CByte(Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open), DbType.Byte, "", SimpleSqlFunctionType.None))
            Case OrderFilterOptions.Closed
                grp = New Group(SearchOperator.[Or])
                grp.AddItemToSearch(New Item(fldName, "=", CByte(Unique.DTO.Table.WorkOrderMain.CurrentStatus.Complete), DbType.Byte, "", SimpleSqlFunctionType.None))
                grp.AddItemToSearch(New Item(fldName, "=", CByte(Unique.DTO.Table.WorkOrderMain.CurrentStatus.Cancelled), DbType.Byte, "", SimpleSqlFunctionType.None))
            Case OrderFilterOptions.Held
                grp.AddItemToSearch(New Item(fldName, "=", CByte(Unique.DTO.Table.WorkOrderMain.CurrentStatus.OnHold), DbType.Byte, "", SimpleSqlFunctionType.None))
            Case OrderFilterOptions.All
                'Dont do anything. This adds no filters to the whole data set
            Case OrderFilterOptions.PastDue
                ' With the date set to today at midnight, an order due yesterday qualifies but one
                ' due today does not, and the next line also requires that it has no close date.
                grp.AddItemToSearch(New Item(WorkOrderListView.Fields.Due_Date.ToString, "<", DateTime.Now.Date, DbType.Date, "", SimpleSqlFunctionType.None))
                grp.AddItemToSearch(New Item(WorkOrderListView.Fields.Close_Date.ToString, " IS ", DBNull.Value, DbType.Object, "", SimpleSqlFunctionType.None))
        End Select

        ' For All, or an unmatched value, the group is empty and the query is limited only by the
        ' account GUID.
        If grp.HasItems Then lstParams.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", grp))    'Do this to add a filter to the query
    End Sub

    ''' <summary>
    ''' Reads the option set's value as the enum and falls back to Active if the conversion throws;
    ''' an out-of-range integer is not rejected here.
    ''' </summary>
    Private ReadOnly Property CurrentOrderFilter() As OrderFilterOptions
        Get
            Try
                Return CType(CInt(optOrders.Value), OrderFilterOptions) 'This should work
            Catch ex As Exception
            End Try

            Return OrderFilterOptions.Active
        End Get
    End Property

    Private Sub m_treeOrders_DoubleClickRow(sender As Object, e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeOrders.DoubleClickRow
        Dim frmMain As New FrmParent_WorkOrderMain(Nothing, False, Nothing)

        ' Uses the GUID column of the clicked row, not the billing account's GUID.
        Dim recordID As Guid = GuidHelper.ObjectToGuid(e.RowManager.RelatedDataRow("GUID"))

        ' A form whose ShowForm call returns False is disposed here; a form that is shown is left
        ' running.
        If Not frmMain.ShowForm(recordID) Then
            frmMain.Dispose()
        End If
    End Sub
#End Region

#Region "Trouble Tab"
    ''' <summary>
    ''' Same numbering scheme as the order filter, stored under its own setting key.
    ''' </summary>
    Public Enum TroubleFilterOptions
        Active
        Closed
        Held
        All
        PastDue
    End Enum
    Private Const mc_TroubleFilterSettingKey As String = "BillingAccountTroubleFilter"

    Private Sub InitTroubleFilterOptions()
        optTroubles.Items.Clear()
        optTroubles.Items.Add(TroubleFilterOptions.Active, "Active")
        optTroubles.Items.Add(TroubleFilterOptions.Closed, "Closed")
        optTroubles.Items.Add(TroubleFilterOptions.Held, "On Hold")
        optTroubles.Items.Add(TroubleFilterOptions.All, "All")
        optTroubles.Items.Add(TroubleFilterOptions.PastDue, "Past Due")

        Try
            Dim settingMgr As New SimpleSettingManager(Of Integer)(0)

            optTroubles.Value = settingMgr.LoadSetting(mc_TroubleFilterSettingKey)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

        ' Attached only after the restore so that the restore itself does not start a load.
        AddHandler optTroubles.ValueChanged, AddressOf optTroubles_ValueChanged
    End Sub
    ''' <summary>
    ''' Same order as the orders tab: reload first, then persist the choice.
    ''' </summary>
    Private Sub optTroubles_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadTroublesAsync()

        Try
            Dim settingMgr As New SimpleSettingManager(Of Integer)(0)

            settingMgr.SaveSetting(mc_TroubleFilterSettingKey, CInt(optTroubles.Value))
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private WithEvents m_treeTroubles As UniqueGridTreeController
    Private Sub LoadTroublesAsync()
        ' Detaches the search control before the old controller is disposed below.
        srchTroubles.InitControl(Nothing, String.Empty, True, False) 'Do First because it sets a filter on the grid

        ObjectHelper.DisposeExistingObject(m_treeTroubles)
        m_treeTroubles = New UniqueGridTreeController(grdTroubles.UltraGrid,
                                                      New UniqueActionSet("BillingAccount.LIST.TroublesForAccount", Nothing, Nothing, Nothing, Nothing, "Troubles"))

        Dim modelKeyList As List(Of UniqueModelStateItem) = LoadData_InitCommonModelKeys()

        LoadTroublesAsync_AddTroubleModelKeys(modelKeyList)

        m_treeTroubles.LoadDataAsync(modelKeyList)
    End Sub

    ''' <summary>
    ''' Ignores a late completion that arrives after the form is closed.
    ''' </summary>
    Private Sub m_treeTroubles_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeTroubles.AfterDataLoaded
        If Me.IsDisposed Then
            Exit Sub
        End If

        srchTroubles.InitControl(m_treeTroubles, False)
    End Sub
    ''' <summary>
    ''' Builds the same status and date conditions as the orders tab, using the same list-view
    ''' fields and status values, and sends them to the troubles action.
    ''' </summary>
    Private Sub LoadTroublesAsync_AddTroubleModelKeys(ByVal lstParams As List(Of UniqueModelStateItem))
        Dim fldName As String = WorkOrderListView.Fields.Current_Status.ToString

        Dim grp As New Group(SearchOperator.[And])

        Select Case CurrentTroubleFilter
            Case TroubleFilterOptions.Active
                grp.AddItemToSearch(New Item(fldName, "=", CByte(Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open), DbType.Byte, "", SimpleSqlFunctionType.None))
            Case TroubleFilterOptions.Closed
                ' Switches to an Or group so Complete or Cancelled each satisfy the filter.
                grp = New Group(SearchOperator.[Or])
                grp.AddItemToSearch(New Item(fldName, "=", CByte(Unique.DTO.Table.WorkOrderMain.CurrentStatus.Complete), DbType.Byte, "", SimpleSqlFunctionType.None))
                grp.AddItemToSearch(New Item(fldName, "=", CByte(Unique.DTO.Table.WorkOrderMain.CurrentStatus.Cancelled), DbType.Byte, "", SimpleSqlFunctionType.None))
            Case TroubleFilterOptions.Held
                grp.AddItemToSearch(New Item(fldName, "=", CByte(Unique.DTO.Table.WorkOrderMain.CurrentStatus.OnHold), DbType.Byte, "", SimpleSqlFunctionType.None))
            Case TroubleFilterOptions.All
                'Dont do anything. This adds no filters to the whole data set
            Case TroubleFilterOptions.PastDue
                ' Strictly before today's date and with no close date, so items due today are not
                ' past due.
                grp.AddItemToSearch(New Item(WorkOrderListView.Fields.Due_Date.ToString, "<", DateTime.Now.Date, DbType.Date, "", SimpleSqlFunctionType.None))
                grp.AddItemToSearch(New Item(WorkOrderListView.Fields.Close_Date.ToString, " IS ", DBNull.Value, DbType.Object, "", SimpleSqlFunctionType.None))
        End Select

        ' An empty group adds no key, leaving only the account GUID as a constraint.
        If grp.HasItems Then lstParams.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", grp))    'Do this to add a filter to the query
    End Sub

    ''' <summary>
    ''' If the conversion throws, it falls back to Active; unknown integers pass through and select
    ''' no filter.
    ''' </summary>
    Private ReadOnly Property CurrentTroubleFilter() As TroubleFilterOptions
        Get
            Try
                Return CType(CInt(optTroubles.Value), TroubleFilterOptions) 'This should work
            Catch ex As Exception
            End Try

            Return TroubleFilterOptions.Active
        End Get
    End Property

    Private Sub m_treeTroubles_DoubleClickRow(sender As Object, e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeTroubles.DoubleClickRow
        ' Opens the same detail form as the orders tab, but with True where the orders tab passes
        ' False.
        Dim frmMain As New FrmParent_WorkOrderMain(Nothing, True, Nothing)

        Dim recordID As Guid = GuidHelper.ObjectToGuid(e.RowManager.RelatedDataRow("GUID"))

        If Not frmMain.ShowForm(recordID) Then
            frmMain.Dispose()
        End If
    End Sub
#End Region

#Region "Tasks Tab"
    ''' <summary>
    ''' Only four members (Open = 0 up to PastDue = 3), so a saved 3 here means PastDue, whereas in
    ''' the other tabs 3 means All.
    ''' </summary>
    Public Enum TaskFilterOptions
        Open
        Closed
        All
        PastDue
    End Enum
    Private Const mc_TaskFilterSettingKey As String = "BillingAccountTaskFilter"

    Private Sub InitTaskFilterOptions()
        optTasks.Items.Clear()
        optTasks.Items.Add(TaskFilterOptions.Open, "Open")
        optTasks.Items.Add(TaskFilterOptions.Closed, "Closed")
        optTasks.Items.Add(TaskFilterOptions.All, "All")
        optTasks.Items.Add(TaskFilterOptions.PastDue, "Past Due")

        Try
            Dim settingMgr As New SimpleSettingManager(Of Integer)(0)

            ' A saved 0 restores Open.
            optTasks.Value = settingMgr.LoadSetting(mc_TaskFilterSettingKey)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

        ' Attached after the restore, consistent with the other tabs.
        AddHandler optTasks.ValueChanged, AddressOf optTasks_ValueChanged
    End Sub
    Private Sub optTasks_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadTasksAsync()

        Try
            Dim settingMgr As New SimpleSettingManager(Of Integer)(0)

            settingMgr.SaveSetting(mc_TaskFilterSettingKey, CInt(optTasks.Value))
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private WithEvents m_treeTasks As UniqueGridTreeController
    ''' <summary>
    ''' Same sequence as the other tabs: detach search, dispose the old controller, build keys,
    ''' start the load.
    ''' </summary>
    Private Sub LoadTasksAsync()
        srchTasks.InitControl(Nothing, String.Empty, True, False) 'Do First because it sets a filter on the grid

        ObjectHelper.DisposeExistingObject(m_treeTasks)
        m_treeTasks = New UniqueGridTreeController(grdTasks.UltraGrid,
                                                    New UniqueActionSet("BillingAccount.LIST.TasksForAccount", Nothing, Nothing, Nothing, Nothing, "Tasks"))

        Dim modelKeyList As List(Of UniqueModelStateItem) = LoadData_InitCommonModelKeys()

        LoadTasksAsync_AddTaskModelKeys(modelKeyList)

        m_treeTasks.LoadDataAsync(modelKeyList)
    End Sub

    ''' <summary>
    ''' Skips binding when the asynchronous load completes after the form has closed.
    ''' </summary>
    Private Sub m_treeTasks_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeTasks.AfterDataLoaded
        If Me.IsDisposed Then
            Exit Sub
        End If

        srchTasks.InitControl(m_treeTasks, False)
    End Sub
    ''' <summary>
    ''' Task filters test only the task history's close and due dates; no status value is used.
    ''' </summary>
    Private Sub LoadTasksAsync_AddTaskModelKeys(ByVal lstParams As List(Of UniqueModelStateItem))
        Dim fldName As String = WorkOrderListView.Fields.Current_Status.ToString

        Dim grp As New Group(SearchOperator.[And])

        Select Case CurrentTaskFilter
            Case TaskFilterOptions.Open
                ' Open means the close date is null, and Closed on the next case means it is not
                ' null, so the two are exact complements.
                grp.AddItemToSearch(New Item(GeneralTaskAccountHistory.Fields.Close_Date.ToString, " IS ", DBNull.Value, DbType.Object, "", SimpleSqlFunctionType.None))
            Case TaskFilterOptions.Closed
                grp.AddItemToSearch(New Item(GeneralTaskAccountHistory.Fields.Close_Date.ToString, " IS NOT ", DBNull.Value, DbType.Object, "", SimpleSqlFunctionType.None))
            Case TaskFilterOptions.All
                'Dont do anything. This adds no filters to the whole data set
            Case TaskFilterOptions.PastDue
                ' Example: a task due yesterday with no close date is included; one due yesterday
                ' but closed is excluded by the second condition.
                grp.AddItemToSearch(New Item(GeneralTaskAccountHistory.Fields.Due_Date.ToString, "<", DateTime.Now.Date, DbType.Date, "", SimpleSqlFunctionType.None))
                grp.AddItemToSearch(New Item(GeneralTaskAccountHistory.Fields.Close_Date.ToString, " IS ", DBNull.Value, DbType.Object, "", SimpleSqlFunctionType.None))
        End Select

        ' Adds nothing for All, so every task of the account is loaded.
        If grp.HasItems Then lstParams.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", grp))    'Do this to add a filter to the query
    End Sub

    ''' <summary>
    ''' Falls back to Open, this tab's first member, when the conversion throws.
    ''' </summary>
    Private ReadOnly Property CurrentTaskFilter() As TaskFilterOptions
        Get
            Try
                Return CType(CInt(optTasks.Value), TaskFilterOptions) 'This should work
            Catch ex As Exception
            End Try

            Return TaskFilterOptions.Open
        End Get
    End Property

    Private Sub m_treeTasks_DoubleClickRow(sender As Object, e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeTasks.DoubleClickRow
        ' Opens the general task form for the clicked task rather than the work-order form used by
        ' the other tabs.
        Dim frmMain As New frmGeneralTaskMain(Nothing, 0L, Nothing)

        Dim recordID As Guid = GuidHelper.ObjectToGuid(e.RowManager.RelatedDataRow("GUID"))

        ' Disposes the form only when it is not shown.
        If Not frmMain.ShowForm(recordID) Then
            frmMain.Dispose()
        End If
    End Sub
#End Region

End Class
