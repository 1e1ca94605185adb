' Updates work order rows and builds the work order list queries for this data-access class,
' passing all inputs and outputs through p_modelState.HashTable. Keys such as "DataSet",
' "WorkOrderModel", "Display Option", "GUID" and "Summary_GroupByField" are read from it, and
' "DataSet", "ReturnValue" and "CaptionReplacementList" are written back. Each list method picks a
' display name, builds a tree of AND/OR search Groups and Items, and passes it to DoList with an
' ORDER BY clause run through DoList_OrderByClause. Some list methods write
' m_settings.Displays.List, and DoListByStatus changes it only for two display options. Otherwise
' it keeps whatever value an earlier call on the same instance left there.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Diagnostics
Imports System.Linq
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.WorkOrders

Partial Public Class WorkOrderMain
    Inherits DAOBase

#Region "INSERTs (CREATEs)"


#Region "UPDATEs"
    ''' <summary>
    ''' Writes header edits from the first row of the first table under "DataSet" straight to the
    ''' database, then logs description and due-date changes. The row must still carry an Original
    ''' version, which an Added row does not, because both values are read to detect changes.
    ''' </summary>
    Private Sub Do_UpdateHeader(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim tabWorkOrderMain As New Unique.CAIRS.Common.Schema.WorkOrderMain
        Dim ds As New DataSet
        ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim table As DataTable = ds.Tables(0)

        Dim newRow As DataRow = table.Rows(0)
        ' DirectCast needs the column to hold a Guid, not DBNull. An empty Guid is allowed and
        ' switches the key to the "WorkOrderGUID" entry of the model state.
        Dim woGuid As Guid = DirectCast(newRow.Item(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.GUID)), Guid)
        If (woGuid = [Guid].Empty) Then
            woGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("WorkOrderGUID"))
        End If
        ' DBNull.ToString gives an empty string, so a null description and an empty one compare
        ' equal at the activity check and produce no log entry.
        Dim description As String = newRow.Item(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.Description)).ToString
        Dim origDescription As String = newRow.Item(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.Description), DataRowVersion.Original).ToString

        ' Both due dates are kept as Date? so that a missing date on either side can take part in
        ' the comparison before the activity log.
        Dim woDueDate As Date? = ConvHelper.TryDate(newRow.Item(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.Due_Date)))
        Dim origWoDueDate As Date? = ConvHelper.TryDate(newRow.Item(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.Due_Date), DataRowVersion.Original))


        Dim projID As String = newRow.Item(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.Alternate_Order_Number)).ToString
        ' CBool fails on DBNull, so IsTroubleTicket must hold a value on every row that reaches
        ' this update.
        Dim isTrouble As Boolean = CBool(newRow.Item(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.IsTroubleTicket)))


        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim adapter As System.Data.Common.DbDataAdapter = dao.GetAdapterWithCommandBuilder
        Dim connection As System.Data.Common.DbConnection = dao.DB.CreateConnection
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(dao)
        'Define Query
        commandBuilder.AddRawSQLText("UPDATE " & tabWorkOrderMain.TableName)
        commandBuilder.AddRawSQLText(" SET ")
        ' The due date is in the SET list only when the original row held one. The trailing
        ' comma is needed because the Alternate_Order_Number and later assignments always follow.
        If origWoDueDate.HasValue Then
            ' Because the test is on the original value, a row whose original had no due date
            ' leaves Due_Date out of the SET list even when a date was entered, while the activity
            ' check below still records the change.
            commandBuilder.AddSQLExpression(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.Due_Date), "=", woDueDate, DbType.Date)
            commandBuilder.AddRawSQLText(", ")
        End If

        commandBuilder.AddSQLExpression(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.Alternate_Order_Number), "=", projID, DbType.String)
        commandBuilder.AddRawSQLText(", ")
        commandBuilder.AddSQLExpression(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.Description), "=", description, DbType.String)
        commandBuilder.AddRawSQLText(", ")
        commandBuilder.AddSQLExpression(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.IsTroubleTicket), "=", isTrouble, DbType.Boolean)
        commandBuilder.AddRawSQLText(" WHERE ")
        commandBuilder.AddSQLExpression(tabWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.GUID), "=", woGuid, DbType.Guid)

        Dim cmd As System.Data.Common.DbCommand = commandBuilder.BuildDbCommand(True)
        ' The command runs directly, and its affected-row count is not read, so a GUID that
        ' matches no row goes unreported here.
        dao.DB.ExecuteNonQuery(cmd)

        ' The activity manager is scoped to this block, so it is disposed right after the two
        ' possible log entries.
        Using activityManager As New Unique.CAIRS.Common.Helpers.DAOCore.WorkOrder.Activity.WorkOrderActivityManager(m_UserPrivs)
            If origDescription <> description Then
                activityManager.LogWorkOrderActivity(woGuid, "New Description: " & description)
            End If
            ' Nullable.Equals treats two empty values as equal, so only an added, removed or
            ' different date is logged. A removed date prints as an empty string after "Changed to
            ' ".
            If Not Nullable.Equals(origWoDueDate, woDueDate) Then
                activityManager.LogWorkOrderActivity(woGuid, "Work Order Due Date Changed to " & woDueDate.ToString)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Saves a full work order model. It normalises the model's data through the
    ''' "WorkOrderMain.InsertUpdate" display and stores the result as "ReturnValue". It then updates
    ''' every work center's field data in every time frame and, for each data row, the billed
    ''' assignment.
    ''' </summary>
    Private Sub Do_Update(ByVal p_modelState As Utilities.ModelState)
        Dim tabWorkOrderMain As New Unique.CAIRS.Common.Schema.WorkOrderMain
        Dim displayBuilder As New DisplayBuilderHelper
        Dim modelWorkOrder = DirectCast(p_modelState.HashTable("WorkOrderModel"), ModelWorkOrder)
        Dim table As New DataSet
        ' A DataTable can belong to only one DataSet at a time, so modelWorkOrder.Data must not
        ' already sit in another DataSet when this Add runs.
        table.Tables.Add(modelWorkOrder.Data)
        Dim returnValue As Boolean = displayBuilder.ModifyDataForDisplay(table, "WorkOrderMain.InsertUpdate")
        p_modelState.HashTable.Add("ReturnValue", returnValue)
        ' These field updates run whatever ModifyDataForDisplay returned, so a False in
        ' "ReturnValue" does not stop them.
        For Each modelTimeFrame As ModelTimeFrame In modelWorkOrder.TimeFrames
            For Each modelWorkCenter As ModelWorkCenter In modelTimeFrame.WorkCenters
                UpdateWoDataFields(modelWorkCenter.WorkCenterFieldData)
            Next
        Next
        For Each newRow As DataRow In table.Tables(0).Rows
            ' The key column is looked up by the name in m_settings.PrimaryKeyName, and each row's
            ' value must be a Guid for the DirectCast.
            Dim woGuid As Guid = DirectCast(newRow.Item(m_settings.PrimaryKeyName), Guid)
            DoUpdateBilledAssignment(woGuid, p_modelState)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Prepares a blank new work order for the insert screen. The main, header and static display
    ''' datasets are built around one fresh GUID, and adjustable display properties are laid over
    ''' the main table. The result goes into the model state along with the workflow table, the
    ''' first time frame and assignment properties.
    ''' </summary>
    Private Sub Do_InsertBegin(ByVal p_modelState As ModelState)
        ' One new GUID is used as the key for all three display builds, so the main, header and
        ' static tables describe the same order.
        Dim baseID As Guid = System.Guid.NewGuid()
        Dim displayBuilder As New DisplayBuilderHelper
        Dim workFlowGuid As Guid = DirectCast(p_modelState.HashTable("WorkFlowGUID"), Guid)
        Dim workFlowTable = WorkFlowMain.GetWorkFlow(workFlowGuid).Tables(0)

        Dim ds As DataSet = displayBuilder.BuildDisplayDataByUserPrivileges("WorkOrderMain.InsertUpdate", m_UserPrivs, baseID, "GUID", Nothing, p_modelState, Nothing)
        Dim newds As New DataSet()
        ' newds now refers to the same DataSet as ds, so the header and static tables added below,
        ' and the property changes made to ds.Tables(0), all end up in the DataSet stored under
        ' "DataSet".
        newds = ds

        ' New WorkOrder Header Table
        Dim dsHeader As DataSet = displayBuilder.BuildDisplayDataByUserPrivileges("WorkOrderMain.InsertUpdate.Header", m_UserPrivs, baseID, "GUID", Nothing, Nothing, Nothing)
        Dim tempHeaderTable As DataTable = dsHeader.Tables("WorkOrderHeader")
        ' Copy is required because the header table already belongs to dsHeader, and a table
        ' cannot be added to a second DataSet.
        newds.Tables.Add(tempHeaderTable.Copy)

        ' New WorkOrder Static Table
        Dim dsStatic As DataSet = displayBuilder.BuildDisplayDataByUserPrivileges("WorkOrderMain.InsertUpdate.Static", m_UserPrivs, baseID, "GUID", Nothing, Nothing, Nothing)
        Dim tempStaticTable As DataTable = dsStatic.Tables("WorkOrderStatic")
        newds.Tables.Add(tempStaticTable.Copy)

        Dim timeFrame As Integer = WorkFlowMain.GetMinTimeFrame(workFlowGuid)

        'integration of Adhoc logic for custom display, the following code will be inserted into all Insert_Begin for Adhoc
        Dim CustomDisplaySchema As DataSet = displayBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, "WorkOrderAdjustable.List", m_UserPrivs, Nothing)
        Dim CustomDisplayTable As DataTable = CustomDisplaySchema.Tables(0)
        Dim ReturnTable As DataTable = ds.Tables(0)

        Dim col As DataColumn
        Dim cola As DataColumn
        ' Columns are matched by name. Columns of the custom schema that are missing from the
        ' returned table are skipped, and returned columns with no match keep their own
        ' properties.
        For Each col In CustomDisplayTable.Columns
            If ReturnTable.Columns.Contains(col.ColumnName) Then
                cola = ReturnTable.Columns(col.ColumnName)
                Display.Properties.ColumnReadOnly(cola) = Display.Properties.ColumnReadOnly(col)
                Display.Properties.ColumnRequiredByAdmin(cola) = Display.Properties.ColumnRequiredByAdmin(col)
                Display.Properties.VisibleToUser(cola) = Display.Properties.VisibleToUser(col)
                Display.Properties.ColumnVisible(cola, True) = Display.Properties.ColumnVisible(col, False)
                ' A mask is copied only when the source column has one, so an existing mask on the
                ' target column is not cleared.
                If Display.Properties.HasMask(col) Then Display.Properties.ColumnMask(cola) = Display.Properties.ColumnMask(col)
            End If
        Next col

        p_modelState.HashTable.Add("DataSet", newds)

        ' Workflow Main Table
        p_modelState.HashTable.Add("WorkFlowMainTable", workFlowTable)

        p_modelState.HashTable.Add("First_Time_Frame", timeFrame)

        DoInsertBegin_AddAssignmentPropertiesToModelState(p_modelState)
    End Sub
    ''' <summary>
    ''' This sub is needed since the new workorder assignment contains formValues array field.
    ''' formvalues are String type which will not convert to byte[] unless empty quote is needed
    ''' This is indicated in KT by isarray=true in the sp.
    ''' </summary>
    ''' <param name="DataFields"></param>
    ''' <remarks></remarks>
    Private Sub UpdateWoDataFields(ByVal DataFields As DataSet)
        ' All the work is delegated to UpdateDataField, with the dataset passed unchanged.
        UpdateDataField(DataFields)
    End Sub
    ''' <summary>
    ''' This list retrieves the WorkOrder list based on status and whether it is a trouble order or not.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <param name="whichStatus"></param>
    ''' <param name="IsTrouble"></param>
    ''' <remarks></remarks>
    Private Sub DoListByStatus(ByVal p_modelState As ModelState, ByVal whichStatus As Schema.WorkOrderMain.CurrentStatus, Optional ByVal IsTrouble As Boolean = False)
        ' Every filter is ANDed: an optional circuit-name filter, the status test, and the trouble
        ' flag. Any group-by search from the model state is added as a second AND group.
        Dim group_v As New Group(SearchOperator.[AND])
        Dim tableExp As New Schema.View.WorkOrderListView
        Dim tableCircuit As New Schema.View.WorkOrderListViewWithCircuit

        If (p_modelState.HashTable.Contains("Display Option")) Then

            If p_modelState.HashTable("Display Option").ToString = "Show Items with Phone Numbers" Then
                ' This writes the shared m_settings.Displays.List. With any other display option,
                ' the value set by an earlier list call on this instance stays in use.
                m_settings.Displays.List = "WorkOrderMain.List.WithPhone"

            ElseIf p_modelState.HashTable("Display Option").ToString = "Show Items with Circuit Names" Then
                m_settings.Displays.List = "WorkOrderMain.List.WithCircuit"

                ' Only the circuit option adds a filter, "Circuit_Name IS NOT NULL", so the
                ' circuit list drops orders that have no circuit.
                group_v.AddItemToSearch(New Item(tableCircuit.Fn(Schema.View.WorkOrderListViewWithCircuit.Fields.Circuit_Name), " IS NOT ", DBNull.Value, DbType.String))
            End If
        End If

        If whichStatus = Schema.WorkOrderMain.CurrentStatus.Open Then 'include all to display
            ' Open is handled as "not Cancelled and not Complete", so every other status, OnHold
            ' included, shows in the open list.
            group_v.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListView.Fields.Current_Status), "<>", DTO.Table.WorkOrderMain.CurrentStatus.Cancelled, DbType.Byte))
            group_v.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListView.Fields.Current_Status), "<>", DTO.Table.WorkOrderMain.CurrentStatus.Complete, DbType.Byte))
        Else
            group_v.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListView.Fields.Current_Status), "=", whichStatus, DbType.Byte))
        End If

        ' The trouble flag is always tested, so the default of False excludes trouble tickets and
        ' True returns only them.
        group_v.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListView.Fields.IsTroubleTicket), "=", IsTrouble, DbType.Boolean))

        Dim searchGroup As New Group(SearchOperator.[AND])
        searchGroup.AddGroupToSearch(group_v)

        Dim groupBySearch As Group = DoList_GetGroupBySearch(p_modelState)

        If Not (groupBySearch Is Nothing) Then
            searchGroup.AddGroupToSearch(groupBySearch)
        End If

        ' When "GUID" is present and converts to Guid.Empty, DoList is called with the display
        ' name alone, and the search group and ordering are not passed.
        If p_modelState.HashTable.Contains("GUID") AndAlso (GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID")) = Guid.Empty) Then
            DoList(p_modelState, m_settings.Displays.List, Nothing, Nothing)
        Else
            ' The default order is newest GUID first, handed to DoList_OrderByClause together with
            ' the model state.
            Dim orderByClause As String = " ORDER BY " & tableExp.Fn(View.WorkOrderListView.Fields.GUID) & " DESC"
            DoList(p_modelState, searchGroup, m_settings.Displays.List, DoList_OrderByClause(p_modelState, orderByClause), Nothing)
        End If
    End Sub

    Private Sub Do_List(ByVal p_modelState As Utilities.ModelState)
        ' Three display options go to their own list methods and return at once. Every other
        ' value, including none, produces the open, non-trouble order list.
        Select Case StringManip.ObjectToString(p_modelState.HashTable("Display Option"))
            Case "WorkOrderCustomFieldView"
                DoListWorkOrderCustomFields(p_modelState)
                Exit Sub

            Case "WorkOrderNoteList"
                DoListWorkOrderNotes(p_modelState)
                Exit Sub

            Case "OrderEquipmentServiceView"
                DoListOrderEquipmentServiceView(p_modelState)
                Exit Sub
        End Select


        Dim thePrivs As Privileges = m_UserPrivs
        DoListByStatus(p_modelState, Schema.WorkOrderMain.CurrentStatus.Open)
    End Sub
    Private Sub Do_TTList(ByVal p_modelState As ModelState)
        ' This repeats the routing in Do_List for trouble tickets, but without leaving early, so
        ' the caption change below also runs after the three special lists.
        Select Case StringManip.ObjectToString(p_modelState.HashTable("Display Option"))
            Case "WorkOrderCustomFieldView"
                DoListWorkOrderCustomFields(p_modelState)

            Case "WorkOrderNoteList"
                DoListWorkOrderNotes(p_modelState)

            Case "OrderEquipmentServiceView"
                DoListOrderEquipmentServiceView(p_modelState)

            Case Else
                Dim thePrivs As Privileges = m_UserPrivs
                DoListByStatus(p_modelState, Schema.WorkOrderMain.CurrentStatus.Open, True)
        End Select
        ChangeCaptionOrderToTrouble(p_modelState)
    End Sub
    ''' <summary>
    ''' Relabels "Order" as "Trouble" in the first table of the listed DataSet. It does nothing when
    ''' "DataSet" is missing or is not a DataSet. The replacement list is assigned by key, so
    ''' repeated calls overwrite it instead of adding to it.
    ''' </summary>
    Public Shared Sub ChangeCaptionOrderToTrouble(ByVal p_modelState As ModelState)
        Dim ds As DataSet = TryCast(p_modelState.HashTable("DataSet"), DataSet)
        If ds Is Nothing Then Exit Sub
        Dim list As New List(Of KeyValuePair(Of String, String))
        list.Add(New KeyValuePair(Of String, String)("Order", "Trouble"))
        p_modelState.HashTable("CaptionReplacementList") = list
        Unique.CAIRS.Common.Helpers.DAOCore.Base.Display.UserSearchTextParser.ReplaceSearchListValues(ds.Tables(0), list)
    End Sub

    Private Sub Do_HoldList(ByVal p_modelState As ModelState)
        ' Lists orders on hold that are not trouble tickets, through the same status filter as the
        ' open list.
        DoListByStatus(p_modelState, DTO.Table.WorkOrderMain.CurrentStatus.OnHold)
    End Sub
    ''' <summary>
    ''' Trouble list for orders on hold
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub Do_TroubleOnHold(ByVal p_modelState As ModelState)
        DoListByStatus(p_modelState, DTO.Table.WorkOrderMain.CurrentStatus.OnHold, True)
        ChangeCaptionOrderToTrouble(p_modelState)
    End Sub

    ''' <summary>
    ''' Lists closed orders (Cancelled or Complete) whose trouble flag equals IsTrouble. The three
    ''' special display options are routed first, as in Do_List.
    ''' </summary>
    Private Sub Do_AllLists(ByVal p_modelState As ModelState, Optional ByVal IsTrouble As Boolean = False)
        Select Case StringManip.ObjectToString(p_modelState.HashTable("Display Option"))
            Case "WorkOrderCustomFieldView"
                DoListWorkOrderCustomFields(p_modelState)
                Exit Sub
            Case "WorkOrderNoteList"
                DoListWorkOrderNotes(p_modelState)
                Exit Sub
            Case "OrderEquipmentServiceView"
                DoListOrderEquipmentServiceView(p_modelState)
                Exit Sub
        End Select

        Dim orderByClause As String
        Dim searchGroup As New Group(SearchOperator.[AND])
        Dim tableExp As New Schema.View.WorkOrderListViewExpanded
        Dim group_closed As Group
        ' The history display is always written to m_settings, and the phone or circuit variants
        ' replace it. Unlike DoListByStatus, the circuit variant adds no circuit-name filter.
        m_settings.Displays.List = "WorkOrderMain.List.History"
        If p_modelState.HashTable.Contains("Display Option") AndAlso p_modelState.HashTable("Display Option").ToString = "Show Items with Phone Numbers" Then
            m_settings.Displays.List = "WorkOrderMain.List.HistoryWithPhone"

        ElseIf p_modelState.HashTable.Contains("Display Option") AndAlso p_modelState.HashTable("Display Option").ToString = "Show Items with Circuit Names" Then
            m_settings.Displays.List = "WorkOrderMain.List.HistoryWithCircuit"
        End If

        ' OR group: Current_Status = Cancelled OR Current_Status = Complete. The outer AND group
        ' then combines it with the trouble test and any group-by search.
        group_closed = New Group(SearchOperator.[OR])
        group_closed.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListViewExpanded.Fields.Current_Status), "=", DTO.Table.WorkOrderMain.CurrentStatus.Cancelled, DbType.Int32))
        group_closed.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListViewExpanded.Fields.Current_Status), "=", DTO.Table.WorkOrderMain.CurrentStatus.Complete, DbType.Int32))

        Dim group_notTrouble As New Group(SearchOperator.[AND])
        ' Despite the group's name, the test matches the IsTrouble argument, so passing True lists
        ' closed trouble tickets.
        group_notTrouble.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListViewExpanded.Fields.IsTroubleTicket), "=", IsTrouble, DbType.Boolean))

        searchGroup.AddGroupToSearch(group_closed)
        searchGroup.AddGroupToSearch(group_notTrouble)

        Dim groupBySearch As Group = DoList_GetGroupBySearch(p_modelState)

        If Not (groupBySearch Is Nothing) Then
            searchGroup.AddGroupToSearch(groupBySearch)
        End If

        If p_modelState.HashTable.Contains("GUID") AndAlso (GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID")) = Guid.Empty) Then
            DoList(p_modelState, m_settings.Displays.List, Nothing, Nothing)
        Else
            ' History (closed orders only) is ordered by close date, newest first.
            orderByClause = " ORDER BY " & tableExp.Fn(View.WorkOrderListViewExpanded.Fields.Close_Date) & " DESC"
            DoList(p_modelState, searchGroup, m_settings.Displays.List, DoList_OrderByClause(p_modelState, orderByClause), Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Returns list of all orders assigned to a work center
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub Do_MyWorkCenterOrdersList(ByVal p_modelState As Utilities.ModelState, Optional ByVal IsTrouble As Boolean = False)
        Dim orderByClause As String
        Dim tableExp As New Schema.View.WorkOrderListViewExpanded
        Dim display As String = "WorkOrderMain.List.ByWorkCenter"

        If p_modelState.HashTable.Contains("Display Option") AndAlso p_modelState.HashTable("Display Option").ToString = "Show Items with Phone Numbers" Then
            display = "WorkOrderMain.List.WithPhone"

        ElseIf p_modelState.HashTable.Contains("Display Option") AndAlso p_modelState.HashTable("Display Option").ToString = "Show Items with Circuit Names" Then
            display = "WorkOrderMain.List.WithCircuit"
        End If

        Dim searchGroup As New Group(SearchOperator.[AND])
        searchGroup.AddGroupToSearch(m_UserPrivs.BuildWorkCenterSearch(tableExp.Fn(View.WorkOrderListViewExpanded.Fields.WorkCenterGUID)))

        Dim groupBySearch As Group = DoList_GetGroupBySearch(p_modelState)

        If Not (groupBySearch Is Nothing) Then
            searchGroup.AddGroupToSearch(groupBySearch)
        End If

        'Only open Tickets can be dispatched
        searchGroup.AddItemToSearch(New Item(View.WorkOrderListViewExpanded.Fields.Current_Status.ToString, "=", Schema.WorkOrderMain.CurrentStatus.Open, DbType.Byte))
        If p_modelState.HashTable.Contains("GUID") AndAlso (GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID")) = Guid.Empty) Then
            DoList(p_modelState, display, Nothing, Nothing)
        Else
            ' Orders are listed by Order_Number, highest first, unless DoList_OrderByClause
            ' substitutes an order from the model state.
            orderByClause = " ORDER BY " & tableExp.Fn(View.WorkOrderListViewExpanded.Fields.Order_Number) & " DESC"
            DoList(p_modelState, searchGroup, display, DoList_OrderByClause(p_modelState, orderByClause), Nothing)
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Lists open orders created by the current user whose trouble flag equals IsTrouble. It builds
    ''' its own group-by filter from "Summary_GroupByField" instead of calling
    ''' DoList_GetGroupBySearch.
    ''' </summary>
    Private Sub Do_MyCreatedOrdersTroublesList(ByVal p_modelState As ModelState, Optional ByVal IsTrouble As Boolean = False)
        Dim group_v As New Group(SearchOperator.[OR])
        Dim group_By As New Group(SearchOperator.[AND])
        Dim tableExp As New Schema.View.WorkOrderListView
        'Return orders created from TT
        Dim display As String = "WorkOrderMain.List.ByWorkCenter"

        If p_modelState.HashTable.Contains("Display Option") AndAlso p_modelState.HashTable("Display Option").ToString = "Show Items with Phone Numbers" Then
            display = "WorkOrderMain.List.WithPhone"

        ElseIf p_modelState.HashTable.Contains("Display Option") AndAlso p_modelState.HashTable("Display Option").ToString = "Show Items with Circuit Names" Then
            display = "WorkOrderMain.List.WithCircuit"
        End If

        If p_modelState.HashTable.Contains("Summary_GroupByField") Then
            Dim groupByField As String = p_modelState.HashTable("Summary_GroupByField").ToString
            ' If the model state has no entry under the field name given by
            ' "Summary_GroupByField", no group-by filter is added.
            If p_modelState.HashTable.Contains(groupByField) Then
                Dim groupByFieldValue As String = p_modelState.HashTable(groupByField).ToString
                ' An empty group value also matches NULL. With "Summary_GroupByField" = "Region"
                ' and "Region" = "", the filter becomes (Region = '' OR Region IS NULL).
                If groupByFieldValue = "" Then
                    group_v.AddItemToSearch(New Item(groupByField, "=", groupByFieldValue, DbType.String))
                    group_v.AddItemToSearch(New Item(groupByField, " IS ", DBNull.Value, DbType.String))
                    group_By.AddGroupToSearch(group_v)
                Else
                    group_By.AddItemToSearch(New Item(groupByField, "=", groupByFieldValue, DbType.String))
                End If
            End If

        End If

        group_By.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListView.Fields.Current_Status), "=", Schema.WorkOrderMain.CurrentStatus.Open, DbType.Int32))
        group_By.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListView.Fields.IsTroubleTicket), "=", IsTrouble, DbType.Boolean))
        ' Only open orders created by the user (Created_by_User_GUID equals the user's GUID) are
        ' listed.
        group_By.AddItemToSearch(New Item(tableExp.Fn(Schema.View.WorkOrderListView.Fields.Created_by_User_GUID), "=", m_UserPrivs.UserGUID, DbType.Guid))

        If p_modelState.HashTable.Contains("GUID") AndAlso (GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID")) = Guid.Empty) Then
            DoList(p_modelState, display, Nothing, Nothing)
        Else
            Dim orderByClause As String = " ORDER BY " & tableExp.Fn(View.WorkOrderListView.Fields.GUID) & " DESC"
            DoList(p_modelState, group_By, display, DoList_OrderByClause(p_modelState, orderByClause), Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Lists the user's orders or trouble tickets from the standard search that
    ''' DoMyOrderTroubleList_GetStandardSearch builds. Unlike its sibling list methods, it has no
    ''' Guid.Empty shortcut and always passes a search.
    ''' </summary>
    Private Sub Do_MyWorkOrderList(ByVal p_modelState As Utilities.ModelState, ByVal isTrouble As Boolean)
        Dim searchListView As Group
        Dim listView As WorkOrderListView = New WorkOrderListView
        Dim display As String = "WorkOrderMain.List.ByWorkCenter"

        ' Any "SearchGroup" left in the model state by an earlier call is removed before this list
        ' is built.
        If p_modelState.HashTable.Contains("SearchGroup") Then
            p_modelState.HashTable.Remove("SearchGroup")
        End If

        If p_modelState.HashTable.Contains("Display Option") AndAlso p_modelState.HashTable("Display Option").ToString = "Show Items with Phone Numbers" Then
            display = "WorkOrderMain.List.WithPhone"

        ElseIf p_modelState.HashTable.Contains("Display Option") AndAlso p_modelState.HashTable("Display Option").ToString = "Show Items with Circuit Names" Then
            display = "WorkOrderMain.List.WithCircuit"
        End If

        ' The newest-GUID-first order is written to "OrderByClause" only when no order is already
        ' there, so an order chosen by the caller is kept.
        If p_modelState.HashTable("OrderByClause") Is Nothing Then
            Dim orderByClause As String = " ORDER BY " & listView.Fn(View.WorkOrderListView.Fields.GUID) & " DESC"
            p_modelState.HashTable("OrderByClause") = orderByClause
        End If
        searchListView = DoMyOrderTroubleList_GetStandardSearch(listView, isTrouble)
        ' The fallback handed to DoList_OrderByClause is the result of its parameterless overload.
        ' The GUID clause above reaches it only through the "OrderByClause" entry in the model
        ' state.
        DoList(p_modelState, searchListView, display, DoList_OrderByClause(p_modelState, DoList_OrderByClause()), Nothing)
    End Sub
End Class
