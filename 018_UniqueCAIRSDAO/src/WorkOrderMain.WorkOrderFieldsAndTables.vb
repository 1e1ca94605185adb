' Counts the current user's open work orders or trouble tickets, and copies a workflow's template
' rows into the per-work-order tables for work centers, fields and field positions. The count path
' builds a nested AND search, runs a COUNT query and hands the result back through the model
' state's HashTable. Each shared builder makes its own DAOHelper and adapter, loads the rows
' already stored for the work order into a DataTable, appends new rows and writes them back with
' one adapter.Update call. The field-position builders look up the order's field rows by name, so
' the work center and field builders must have run first for the same work order GUID.
Option Explicit On
Option Strict On

#Region " Imports "

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Const
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.Printing
Imports Unique.Utilities.Search

#End Region

Partial Public Class WorkOrderMain
    Inherits DAOBase

#Region "My Trouble/Order List"
    ''' <summary>
    ''' Every condition in this AND group must hold. With isTrouble True it matches open trouble
    ''' tickets sent to the calling user in a work center the user may see; with False, open
    ''' ordinary orders under the same limits.
    ''' </summary>
    Private Function DoMyOrderTroubleList_GetStandardSearch(ByVal schWorkOrderView As WorkOrderListView, ByVal isTrouble As Boolean) As Search.Group
        Dim groLevel1 As New Search.Group(Search.SearchOperator.AND)
        ' Current_Status is compared as an Int32 against the Open value, so closed or read-only
        ' orders never count.
        groLevel1.AddItemToSearch(New Search.Item(schWorkOrderView.Fn(WorkOrderListView.Fields.Current_Status), _
                    "=", Schema.WorkOrderMain.CurrentStatus.Open, DbType.Int32))
        ' Ties the count to the logged-in user through m_UserPrivs.UserGUID rather than to a
        ' caller-supplied user.
        groLevel1.AddItemToSearch(New Search.Item(schWorkOrderView.Fn(WorkOrderListView.Fields.SentToUserGUID), _
                        "=", m_UserPrivs.UserGUID, DbType.Guid))
        groLevel1.AddItemToSearch(New Search.Item(schWorkOrderView.Fn(WorkOrderListView.Fields.IsTroubleTicket), _
                        "=", isTrouble, DbType.Boolean))
        '14816 - Work Center restriction should be added to open trouble count
        groLevel1.AddGroupToSearch(m_UserPrivs.BuildWorkCenterSearch(schWorkOrderView.Fn(WorkOrderListView.Fields.WorkCenterGUID)))
        Return groLevel1
    End Function

    ''' <summary>
    ''' Trouble-ticket count; the result lands in the model state's "ReturnValue" entry.
    ''' </summary>
    Private Sub DoGetTroubleCount(ByVal p_modelState As Unique.Utilities.ModelState)
        DoGetOrderTroubleCount(p_modelState, True)
    End Sub

    ''' <summary>
    ''' Ordinary work order count; same output key as the trouble count, with the trouble flag
    ''' False.
    ''' </summary>
    Private Sub DoGetOrderCount(ByVal p_modelState As Unique.Utilities.ModelState)
        DoGetOrderTroubleCount(p_modelState, False)
    End Sub

    ''' <summary>
    ''' Wraps the standard search in an outer AND group so an optional client-code group can sit
    ''' beside it without changing the inner conditions.
    ''' </summary>
    Private Sub DoGetOrderTroubleCount(ByVal p_modelState As Unique.Utilities.ModelState, ByVal isTrouble As Boolean)
        Dim schWorkOrderView As New WorkOrderListView
        Dim groLevel0 As New Search.Group(Search.SearchOperator.AND)
        groLevel0.AddGroupToSearch(DoMyOrderTroubleList_GetStandardSearch(schWorkOrderView, isTrouble))
        ' A Nothing result means no client-code restriction applies, and the count covers all
        ' clients the other conditions allow.
        Dim groClientCode As Search.Group = DoList_GetClientCodeSearchGroup(p_modelState)

        If groClientCode IsNot Nothing Then
            groLevel0.AddGroupToSearch(groClientCode)
        End If

        Using dao As DAOHelper = New DAOHelper()
            Dim iCount As Integer
            ' Counts non-null GUID values in the list view; the scalar is converted by
            ' ConvHelper.TryInteger with 0 passed as its default.
            iCount = ConvHelper.TryInteger(ExecuteScalarBySearch(dao, schWorkOrderView.TableOrViewName, "COUNT(" & schWorkOrderView.Fn(WorkOrderListView.Fields.GUID) & ")", groLevel0, False, False), 0)
            ' The count is not returned from the method; callers must read the "ReturnValue" key
            ' of the same model state after the call.
            p_modelState.HashTable("ReturnValue") = iCount
        End Using
    End Sub

#End Region

#Region "Workflow Processing"

    ''' <summary>
    ''' Builds the work center access for a work order
    ''' </summary>
    ''' <param name="dsWorkCenters">The work list.</param>
    ''' <param name="workOrderGUID">The work order GUID.</param>
    ''' <remarks></remarks>
    Shared Sub BuildWorkCenterAssociations(ByVal dsWorkCenters As DataSet, ByVal workOrderGUID As Guid)

        ' Shared method, so it uses no instance state; every call opens its own helper, adapter
        ' and connection.
        Dim dbHelper As New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter
        Dim ds As New DataSet
        Dim schWorkOrderWorkCenter As New WorkOrderWorkCenterAssoc
        Dim schWorkFlowCenter As New WorkFlowWorkCenterAssociation
        adapter = dbHelper.GetAdapterWithCommandBuilder()
        Dim dbConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        ' Selecting the order's existing association rows gives ds.Tables(0) the table's columns,
        ' which NewRow below depends on, even when no rows match.
        builder.AddRawSQLText("SELECT " & schWorkOrderWorkCenter.TableName & ".* ")
        builder.AddRawSQLText(" FROM " & schWorkOrderWorkCenter.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID), "=", _
                           workOrderGUID, DbType.Guid)


        ' Fill opens and closes the connection itself when it is closed, so no explicit Open is
        ' needed.
        adapter.SelectCommand = builder.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn
        adapter.Fill(ds)

        ' Set anew for every source row before it is written to the new row's Current_Status.
        Dim cs As Schema.WorkOrderMain.CurrentStatus
        Dim workCenter As Guid = Guid.Empty
        ' The first source row's work center is the one that starts open; dsWorkCenters must hold
        ' at least one row, or Rows(0) throws.
        workCenter = DirectCast(dsWorkCenters.Tables(0).Rows(0)(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID.ToString()), Guid)

        For Each drWorkCenter As DataRow In dsWorkCenters.Tables(0).Rows
            ' Example: source rows for centers A, B, C in that order give A Open and B, C
            ' ReadOnly; any later row carrying A's GUID again is also Open.
            If DirectCast(drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID)), Guid) = workCenter Then
                cs = Schema.WorkOrderMain.CurrentStatus.Open
            Else
                cs = Schema.WorkOrderMain.CurrentStatus.ReadOnly
            End If
            'Citation 18828
            Dim newDR As DataRow
            ' Every source row is appended as a new row; the rows loaded by Fill are not compared
            ' against it.
            newDR = ds.Tables(0).NewRow
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID)) = workOrderGUID
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID)) = drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID))
            ' Each association gets a fresh GUID, which the field-position builders later store as
            ' OrderWorkCenterGUID.
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.GUID)) = Guid.NewGuid()
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame)) = drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame))
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.PositionInTimeFrame)) = drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame))
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.Optional_Stop)) = drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.Optional_Stop))
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.SiteLocationGUID)) = drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.SiteLocationGUID))
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.SchedulingOptions)) = drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.SchedulingOptions))
            ' Example: a stop with NecessaryforClosure True is written with IsRequiredInWorkFlow
            ' True and AutomatedUpdate False; with False, the reverse.
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status)) = cs
            'Citation 18600 - make sure NecessaryForClosure populated
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.IsRequiredInWorkFlow)) = drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.NecessaryforClosure))
            'Start Citation 9901
            newDR.Item(schWorkOrderWorkCenter.Fn(WorkOrderWorkCenterAssoc.Fields.AutomatedUpdate)) = Not System.Convert.ToBoolean(drWorkCenter(schWorkFlowCenter.Fn(WorkFlowWorkCenterAssociation.Fields.NecessaryforClosure)))
            'End Citation 9901
            ds.Tables(0).Rows.Add(newDR)
        Next

        ' Only rows in the Added state become inserts; rows loaded by Fill are unchanged and
        ' produce no commands.
        adapter.Update(ds)

    End Sub

    ''' <summary>
    ''' Builds the workorderfield list for a workflow.
    ''' </summary>
    ''' <param name="dsWorkFlows">The workflow dataset.</param>
    ''' <param name="workOrderGUID">The work order guid.</param>
    ''' <remarks></remarks>
    Shared Sub NewBuildWorkOrderFields(ByVal dsWorkFlows As DataSet, ByVal dsWorkComps As DataSet, ByVal dsWorkCenters As DataSet, ByVal workOrderGUID As Guid)

        ' Same load, append and update pattern as the work center builder, but fed by two source
        ' sets: workflow fields and components.
        Dim dbHelper As New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter
        Dim ds As New DataSet
        Dim schWorkOrderField As New WorkOrderField
        Dim schWorkFieldView As New NewWorkFlowFieldView
        Dim schWorkCompView As New NewWorkFlowComponents
        adapter = dbHelper.GetAdapterWithCommandBuilder()
        Dim dbConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        ' The loaded rows serve as the duplicate check for both loops below.
        builder.AddRawSQLText("SELECT " & schWorkOrderField.TableName & ".* ")
        builder.AddRawSQLText(" FROM " & schWorkOrderField.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID), "=", _
                           workOrderGUID, DbType.Guid)


        adapter.SelectCommand = builder.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn
        adapter.Fill(ds)

        ' Workflow rows expose Field_Name and IsOptional (the inverse of Required). Field_Name becomes the field name.
        For Each drField As DataRow In dsWorkFlows.Tables(0).Rows
            Dim strFieldGroup As String
            Dim strFieldName As String
            Dim blnRequired As Boolean
            Dim blnHasResolution As Boolean
            ' Every workflow field row is grouped under the fixed label "Custom Fields", which is
            ' also what the duplicate check matches on.
            strFieldGroup = "Custom Fields"
            strFieldName = drField(schWorkFieldView.Fn(NewWorkFlowFieldView.Fields.Field_Name)).ToString()
            blnRequired = Not CBool(drField(schWorkFieldView.Fn(NewWorkFlowFieldView.Fields.IsOptional)))
            blnHasResolution = False
            ' This is a DataTable.Select filter run in memory, not SQL. Doubling quotes lets a
            ' name such as Tech's Note match as 'Tech''s Note'.
            Dim whereclause As String = schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID) & " ='" & workOrderGUID.ToString() & "' "
            whereclause = whereclause & " AND " & schWorkOrderField.Fn(WorkOrderField.Fields.Table_Name) & " ='" & strFieldGroup.ToString() & "' "
            whereclause = whereclause & " AND " & schWorkOrderField.Fn(WorkOrderField.Fields.Standard_Field_Name) & " ='" & strFieldName.ToString().Replace("'", "''") & "' "
            'Citation 16771
            If ds.Tables(0).Select(whereclause).Length = 0 Then
                Dim newDR As DataRow
                newDR = ds.Tables(0).NewRow
                ' Added rows sit in the same table the filter searches, so a name repeated within
                ' the input is inserted only once per group.
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.GUID)) = Guid.NewGuid()
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID)) = workOrderGUID
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.Table_Name)) = strFieldGroup
                ' Data_Element_Type receives the same group label as Table_Name.
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.Data_Element_Type)) = strFieldGroup
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.Standard_Field_Name)) = strFieldName
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.IsOptional)) = Not blnRequired
                ' Custom fields are marked as not components; the component loop below sets this
                ' True.
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.IsComponent)) = blnHasResolution

                ds.Tables(0).Rows.Add(newDR)
            End If
        Next

        ' Component rows expose the NewWorkFlowComponents Field_Name (the component's name) and
        ' IsOptional (the inverse of Required) columns.
        For Each drComp As DataRow In dsWorkComps.Tables(0).Rows
            Dim strFieldGroup As String
            Dim strFieldName As String
            Dim blnRequired As Boolean
            Dim blnHasResolution As Boolean
            ' Components share the name space of custom fields only within their own group label,
            ' so one name can exist once as a field and once as a component.
            strFieldGroup = "Component"
            strFieldName = drComp(schWorkCompView.Fn(NewWorkFlowComponents.Fields.Field_Name)).ToString()
            blnRequired = Not CBool(drComp(schWorkCompView.Fn(NewWorkFlowComponents.Fields.IsOptional)))
            ' Components are always stored with IsComponent True.
            blnHasResolution = True
            Dim whereclause As String = schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID) & " ='" & workOrderGUID.ToString() & "' "
            whereclause = whereclause & " AND " & schWorkOrderField.Fn(WorkOrderField.Fields.Table_Name) & " ='" & strFieldGroup.ToString() & "' "
            whereclause = whereclause & " AND " & schWorkOrderField.Fn(WorkOrderField.Fields.Standard_Field_Name) & " ='" & strFieldName.ToString().Replace("'", "''") & "' "
            'Citation 16771
            If ds.Tables(0).Select(whereclause).Length = 0 Then
                Dim newDR As DataRow
                newDR = ds.Tables(0).NewRow
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.GUID)) = Guid.NewGuid()
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID)) = workOrderGUID
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.Table_Name)) = strFieldGroup
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.Data_Element_Type)) = strFieldGroup
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.Standard_Field_Name)) = strFieldName
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.IsOptional)) = Not blnRequired
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.IsComponent)) = blnHasResolution

                ds.Tables(0).Rows.Add(newDR)
            End If
        Next
        ' One Update writes the new rows from both loops together.
        adapter.Update(ds)
    End Sub

    ''' <summary>
    ''' Builds the workorderfield list for a workflow.
    ''' </summary>
    ''' <param name="dsWorkFlows">The workflow dataset.</param>
    ''' <param name="workOrderGUID">The work order guid.</param>
    ''' <remarks></remarks>
    Shared Sub BuildWorkOrderFields(ByVal dsWorkFlows As DataSet, ByVal workOrderGUID As Guid)

        ' Builds field rows from WorkFlowFieldOld-shaped rows, where group, requirement and
        ' resolution flags come from the source row instead of fixed values.
        Dim dbHelper As New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter
        Dim ds As New DataSet
        Dim schWorkOrderField As New WorkOrderField
        Dim schWorkFlowField As New WorkFlowFieldOld
        adapter = dbHelper.GetAdapterWithCommandBuilder()
        Dim dbConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        builder.AddRawSQLText("SELECT " & schWorkOrderField.TableName & ".* ")
        builder.AddRawSQLText(" FROM " & schWorkOrderField.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID), "=", _
                           workOrderGUID, DbType.Guid)


        adapter.SelectCommand = builder.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn
        adapter.Fill(ds)

        For Each drField As DataRow In dsWorkFlows.Tables(0).Rows
            Dim strFieldGroup As String
            Dim strFieldName As String
            Dim blnRequired As Boolean
            Dim blnHasResolution As Boolean
            ' The group comes from the source row's FieldGroup, and the duplicate check matches on
            ' the FieldGroup column rather than Table_Name.
            strFieldGroup = drField(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.FieldGroup)).ToString()
            strFieldName = drField(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.Field_Name)).ToString()
            ' Required is copied directly, with no inversion as in the newer builder.
            blnRequired = CBool(drField(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.Required)))
            blnHasResolution = CBool(drField(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.HasResolutionInfo)))

            Dim whereclause As String = schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID) & " ='" & workOrderGUID.ToString() & "' "
            ' Both group and name are quote-doubled here, since either can come from data.
            whereclause = whereclause & " AND " & schWorkOrderField.Fn(WorkOrderField.Fields.FieldGroup) & " ='" & strFieldGroup.ToString().Replace("'", "''") & "' "
            whereclause = whereclause & " AND " & schWorkOrderField.Fn(WorkOrderField.Fields.Standard_Field_Name) & " ='" & strFieldName.ToString().Replace("'", "''") & "' "
            'Citation 16771
            If ds.Tables(0).Select(whereclause).Length = 0 Then
                Dim newDR As DataRow
                newDR = ds.Tables(0).NewRow
                ' This version sets only order, group, name, Required and HasResolutionInfo; other
                ' columns keep whatever NewRow gives them.
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID)) = workOrderGUID
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.FieldGroup)) = strFieldGroup
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.Standard_Field_Name)) = strFieldName
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.Required)) = blnRequired
                newDR.Item(schWorkOrderField.Fn(WorkOrderField.Fields.HasResolutionInfo)) = blnHasResolution
                ds.Tables(0).Rows.Add(newDR)
            End If
        Next
        ' Inserts the added rows in one call.
        adapter.Update(ds)
    End Sub
    '18155

    Private Shared Function GetDBType(Table As String, field As String) As String
        ' Looks up the named table's or view's field list and returns the DataType's string form
        ' for the first field whose PermName equals field exactly.
        Dim dbFields As DBFieldCollection = Schema.Utility.GetTableOrViewFields(Table)
        For Each f In dbFields
            If f.PermName = field Then
                Return f.DataType.ToString
            End If
        Next
        ' When no field matches, the answer is "System.String", so an unknown field is treated as
        ' text.
        Return GetType(String).ToString
    End Function

    '40137
    ''' <summary>
    ''' Builds the workorder field position table for a work order.
    ''' </summary>
    ''' <param name="dsWorkComps">The work order component. This should be a filtered dataset.</param>
    ''' <param name="workOrderGUID">The work order guid.</param>
    ''' <remarks></remarks>
    Shared Sub NewBuildWorkOrderTables(ByVal dsWorkComps As DataSet, ByVal dsWorkFields As DataSet, ByVal workOrderGUID As Guid)
        '18155
        Dim dbHelper As New DAOHelper
        ' Builds one field-position row per component and per field, linking each to its stored
        ' work order field row and work center association row.
        Dim adapter As Data.Common.DbDataAdapter
        Dim dtWOWorkCenterAssoc As New DataTable()

        Dim dtWOForeignKeyFields As New DataTable  '40137
        Dim dtWOFieldPos As New DataTable()
        Dim schWorkOrderWorkCenterAssoc As New WorkOrderWorkCenterAssoc
        Dim schWorkFlowWorkCenterAssoc As New WorkFlowWorkCenterAssociation
        Dim schWorkOrderField As New WorkOrderField
        Dim schWorkFlowField As New WorkFlowFieldOld
        Dim schWorkOrderFieldPosition As New WorkOrderFieldPosition
        adapter = dbHelper.GetAdapterWithCommandBuilder()
        Dim dbConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        ' Existing positions for the order are loaded; they count toward the offset computed
        ' below.
        builder.AddRawSQLText("SELECT " & schWorkOrderFieldPosition.TableName & ".* ")
        builder.AddRawSQLText(" FROM " & schWorkOrderFieldPosition.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderGUID), "=", _
                           workOrderGUID, DbType.Guid)
        adapter.SelectCommand = builder.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn
        adapter.Fill(dtWOFieldPos)
        ' Holds the table's row count after the last component row, used to push field positions
        ' past component positions.
        Dim iFieldPos As Integer = 0
        For Each drComp As DataRow In dsWorkComps.Tables(0).Rows
            Dim drWO_Field As DataRow
            Dim drWO_WCA As DataRow
            Dim drFieldPosition As DataRow
            ' The source row must carry the Field_Name, Table_Name, WorkCenterGUID and Time_Frame
            ' columns, because the lookups read them. Each row costs its own round trips to the
            ' database.
            drWO_Field = GetWOFieldDataRow(drComp, workOrderGUID)
            ' The returned row must expose OrderGUID and GUID columns from the work order work
            ' center table, since both are read below.
            drWO_WCA = GetWOWorkCenterDataRow(drComp, workOrderGUID)

            drFieldPosition = dtWOFieldPos.NewRow
            ' OrderGUID is taken from the looked-up association row, not from the workOrderGUID
            ' parameter.
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderGUID)) = drWO_WCA(schWorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID))
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.GUID)) = Guid.NewGuid()
            ' Links the position to the work center association row found for this source row.
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderWorkCenterGUID)) = drWO_WCA(schWorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.GUID))

            ' Component positions are stored exactly as the source gives them, with no offset.
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.FieldPosition)) = drComp(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.Position))
            ' Links the position to the stored work order field row; GetWOFieldDataRow throws if
            ' that row is missing.
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderFieldGUID)) = drWO_Field(schWorkOrderField.Fn(WorkOrderField.Fields.GUID))

            dtWOFieldPos.Rows.Add(drFieldPosition)
            ' Counts every row in the table, including those loaded by Fill. With no component
            ' rows the loop never runs and iFieldPos stays 0.
            iFieldPos = dtWOFieldPos.Rows.Count
        Next

        For Each drField As DataRow In dsWorkFields.Tables(0).Rows
            Dim drWO_Field As DataRow
            Dim drWO_WCA As DataRow
            Dim drFieldPosition As DataRow
            ' Field rows are looked up the same way as components, so they also need Field_Name,
            ' Table_Name, WorkCenterGUID and Time_Frame columns.
            drWO_Field = GetWOFieldDataRow(drField, workOrderGUID)
            drWO_WCA = GetWOWorkCenterDataRow(drField, workOrderGUID)

            drFieldPosition = dtWOFieldPos.NewRow
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderGUID)) = drWO_WCA(schWorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID))
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.GUID)) = Guid.NewGuid()
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderWorkCenterGUID)) = drWO_WCA(schWorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.GUID))

            ' Example: 2 loaded rows plus 3 components give iFieldPos 5, so a field at Position 1
            ' is stored at 6. Position must convert with CInt.
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.FieldPosition)) = CInt(drField(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.Position))) + iFieldPos
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderFieldGUID)) = drWO_Field(schWorkOrderField.Fn(WorkOrderField.Fields.GUID))

            dtWOFieldPos.Rows.Add(drFieldPosition)
        Next

        ' A single Update inserts every row added by both loops.
        adapter.Update(dtWOFieldPos)

    End Sub

    '40137
    Public Shared Sub BuildWorkOrderTables(ByVal dsWFWorkCenters As DataSet, ByVal dsWFWorkFields As DataSet, ByVal workOrderGUID As Guid)
        '18155
        Dim dbHelper As New DAOHelper
        ' Public builder that writes positions for workflow fields only; no component rows precede
        ' them.
        Dim adapter As Data.Common.DbDataAdapter
        Dim dtWOWorkCenterAssoc As New DataTable()
        Dim dtWOFields As New DataTable
        Dim dtWOFieldPos As New DataTable()
        Dim schWorkOrderWorkCenterAssoc As New WorkOrderWorkCenterAssoc
        Dim schWorkFlowWorkCenterAssoc As New WorkFlowWorkCenterAssociation
        Dim schWorkOrderField As New WorkOrderField
        Dim schWorkFlowField As New WorkFlowFieldOld
        Dim schWorkOrderFieldPosition As New WorkOrderFieldPosition
        adapter = dbHelper.GetAdapterWithCommandBuilder()
        Dim dbConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        ' Loads the order's existing positions so NewRow has the table's columns.
        builder.AddRawSQLText("SELECT " & schWorkOrderFieldPosition.TableName & ".* ")
        builder.AddRawSQLText(" FROM " & schWorkOrderFieldPosition.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderGUID), "=", _
                           workOrderGUID, DbType.Guid)

        adapter.SelectCommand = builder.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn
        adapter.Fill(dtWOFieldPos)
        ' Each source field must already have a stored work order field row and a work center
        ' association row, or the lookups fail.
        For Each drField As DataRow In dsWFWorkFields.Tables(0).Rows
            Dim drWO_Field As DataRow
            Dim drWO_WCA As DataRow
            Dim drFieldPosition As DataRow
            drWO_Field = GetWOFieldDataRow(drField, workOrderGUID)
            drWO_WCA = GetWOWorkCenterDataRow(drField, workOrderGUID)

            drFieldPosition = dtWOFieldPos.NewRow
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderGUID)) = drWO_WCA(schWorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID))
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.FieldPosition)) = drWO_WCA(schWorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.GUID))

            ' The FieldPosition finally stored is the source Position, unchanged.
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.FieldPosition)) = drField(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.Position))
            ' Links the position to the matching work order field row's GUID.
            drFieldPosition(schWorkOrderFieldPosition.Fn(WorkOrderFieldPosition.Fields.OrderFieldGUID)) = drWO_Field(schWorkOrderField.Fn(WorkOrderField.Fields.GUID))

            dtWOFieldPos.Rows.Add(drFieldPosition)
        Next
        ' Inserts all added position rows in one call.
        adapter.Update(dtWOFieldPos)

    End Sub

    '40137

    Private Shared Function GetWOFieldDataRow(ByVal p_drFlowFields As DataRow, ByVal p_workOrderGUID As Guid) As DataRow

        ' Finds the stored work order field row for one source row, matching order GUID, field
        ' name and table name.
        Dim dbHelper As New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter
        Dim schWorkOrderField As New WorkOrderField
        Dim schWorkFlowField As New WorkFlowFieldOld
        adapter = dbHelper.GetAdapterWithCommandBuilder()
        Dim dbConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As DataTable = New DataTable

        builder.AddRawSQLText("SELECT " & schWorkOrderField.TableName & ".* ")
        builder.AddRawSQLText(" FROM " & schWorkOrderField.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schWorkOrderField.Fn(WorkOrderField.Fields.OrderGUID), "=", _
                           p_workOrderGUID, DbType.Guid)
        builder.AddRawSQLText(" AND ")
        ' The source row's Field_Name and Table_Name are sent as string parameters, so quotes in
        ' them need no escaping.
        builder.AddSQLExpression(schWorkOrderField.Fn(WorkOrderField.Fields.Standard_Field_Name), "=", _
                             p_drFlowFields(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.Field_Name)), DbType.String)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(schWorkOrderField.Fn(WorkOrderField.Fields.Table_Name), "=", _
                           p_drFlowFields(schWorkFlowField.Fn(WorkFlowFieldOld.Fields.Table_Name)), DbType.String)
        adapter.SelectCommand = builder.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn
        ' Runs the query on its own connection; Fill handles opening and closing it.
        adapter.Fill(dt)


        ' Returns the first matching row. A matching row must already exist, or Rows(0) throws; if
        ' several match, the first one the database returns is used.
        Return dt.Rows(0)
    End Function
#End Region

End Class
