' Serves data access for work orders. ManageCustomActionKey routes each action key carried by a
' ModelState to a handler, and the handlers hand results back by adding entries such as
' "DataTable", "DataSet", "DTOSingle" or "HasPackages" to the model state's HashTable. Reads are
' built either with DAOHelper command builders or through DisplayBuilderHelper displays filtered
' by the caller's privileges in m_UserPrivs, and several loaders add their tables one after
' another into a single DataSet. Saving a work order runs subscriber mail, the static record, work
' center rows and custom data fields in sequence. The IsWorkCenterChange flag, set while work
' centers are written, decides whether users are mailed afterwards; components are linked by
' inserting WorkOrderRelatedRecords rows, and stored serialized model states can be read back and
' rewritten.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Keys.OrderEquipmentServiceView
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DAOCore.WorkOrder
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.WorkOrders
Imports Unique.CoreBase
Imports Unique.Utilities

''' <summary>
''' Built on DAOBase, which receives the settings from GetSettings at construction and takes any
''' action key this class does not handle; m_UserPrivs, used here for privilege-filtered displays
''' and activity logging, is an inherited member rather than one declared here.
''' </summary>
Public Class WorkOrder
    Inherits DAOBase

#Region "GVS"

    ''' <summary>
    ''' The model-state key of the work order GUID (the client's work-order windows store it under "WorkOrderGUID").
    ''' </summary>
    Public Const WORK_ORDER_GUID As String = "WorkOrderGUID"

    ''' <summary>
    ''' Set to True by UpdateWorkCenters when a posted work center status differs from the stored
    ''' one, and read by SendUserUpdatesOnWorkCenterUpdate after all rows are written. Nothing in
    ''' this class sets it back to False, so once set it stays True for any later save made through
    ''' the same instance.
    ''' </summary>
    Private IsWorkCenterChange As Boolean = False
#End Region

    ''' <summary>
    ''' GetSettings takes no input, so every instance is configured identically.
    ''' </summary>
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        ' Configures the base with the entity name "WorkOrder" and no extra options, WorkOrderMain
        ' as the source schema, the display used for insert and update, and the billed-assignment
        ' association schema.
        Dim P As New DAOBaseHelper("WorkOrder", DAOBaseHelper.Options.None)
        With P
            .SourceSchema = New Schema.WorkOrderMain
            .Displays.InsertUpdate = "WorkOrderMain.InsertUpdate"
            .BilledAssignmentAssocSchema = New BilledAssignmentOrderAssoc
            ' The enum member's name text is what the base receives as the primary name field, so
            ' renaming that enum member changes the string passed here.
            .BilledAssignmentPrimaryNameField = Schema.WorkOrderMain.Fields.Order_Number.ToString
        End With
        Return P

    End Function

    ''' <summary>
    ''' Manage Custom Action Keys
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        ' Dispatches on an exact string match of ActionKey, and any key not listed falls through
        ' to the base implementation. Most handlers store their result with HashTable.Add, which
        ' throws if the key is already present, so each call expects a model state that does not
        ' yet hold that result key.
        With p_modelState
            Select Case .ActionKey
                Case "WorkOrder.LIST"
                    Me.DoListBase(p_modelState)
                Case "WorkOrder.SELECT"
                    Me.Do_SelectWorkOrder(p_modelState)
                Case "WorkOrder.SELECT.COMPLETE"
                    Me.Do_CompleteWorkOrder(p_modelState)
                Case "WorkOrder.LIST.GETRELATEDORDERSANDTROUBLES"
                    Me.Do_ListRelatedOrdersAndTroubles(p_modelState)
                Case "WorkOrder.UPDATE"
                    Me.Do_UpdateWorkOrder(p_modelState)
                Case "WorkOrder.SELECT.PRIMARY"
                    Me.Do_GetReference(p_modelState)
                Case "WorkOrder.SELECT.GETRELATEDRECORDS"
                    Me.Do_GetRelatedRecords(p_modelState)
                Case "WorkOrder.SELECT.GETRELATEDMODELSTATE"
                    Me.Do_GetRelatedModelState(p_modelState)
                Case "WorkOrder.SELECT.GETCOMPSUB"
                    Me.Do_GetCompSub(p_modelState)
                Case "WorkOrder.SELECT.GETCOMPCIRC"
                    Me.Do_GetCompCircuit(p_modelState)
                Case "WorkOrder.SELECT.GETCOMPACCT"
                    Me.Do_GetCompAccount(p_modelState)
                Case "WorkOrder.SELECT.GETCOMPDEV"
                    Me.Do_GetCompSetDevice(p_modelState)
                Case "WorkOrder.SELECT.EMPTYRECORD"
                    Me.Do_GetComponentEmptyRecord(p_modelState)
                Case "WorkOrder.SELECT.EmailSubscriber"
                    Me.Do_EmailSubscriber(p_modelState)
                Case "WorkOrder.INSERT.ASSIGNCOMPONENT"
                    Me.Do_AssignComponent(p_modelState)
                Case "WorkOrder.DELETE.DROPCOMPONENT"
                    Me.Do_DropComponent(p_modelState)
                Case "WorkOrder.UPDATE.CLEANUPCOMPONENTMODELSTATE"
                    Me.Do_CleanUpComponentModelState(p_modelState)
                Case "WorkOrder.INSERT.BEGIN.ImportComponent"
                    Me.Do_ImportComponentInsertBegin(p_modelState)
                Case "WorkOrder.INSERT.ImportComponent"
                    Me.Do_ImportComponentInsert(p_modelState)
                Case "WorkOrder.LIST.BYEQUIPMENT"
                    Me.DoListByEquipment(p_modelState)
                Case "WorkOrder.SELECT.DTO"
                    DoSelectDTOMain(p_modelState)
                Case Else
                    MyBase.ManageCustomActionKey(p_modelState)
            End Select
        End With
    End Sub

    Private Sub DoSelectDTOMain(p_modelState As ModelState)
        ' Reads the record key from "GUID" rather than "WorkOrderGUID", and stores the basic DTO
        ' through the indexer, so a repeated call replaces an earlier "DTOSingle" value instead of
        ' throwing.
        Dim RecordGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        p_modelState.HashTable("DTOSingle") = Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Unique.DTO.Table.WorkOrderMain.DTOBasic).Single(RecordGUID)
    End Sub

    ''' <summary>
    ''' Only forwards to the base insert-begin step and adds no behaviour of its own.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(p_modelState As Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)
    End Sub

#Region "Work Order Display for equipment"

    Private Sub DoListByEquipment(p_modelState As ModelState)
        ' Lists through the base DoList using the unqualified DisplayList, which resolves through
        ' the imported OrderEquipmentServiceView keys namespace; the related orders and troubles
        ' list uses the same call with a different key set.
        MyBase.DoList(p_modelState, New DisplayList, True)
    End Sub

#End Region

    ''' <summary>
    ''' Only forwards to the base insert and adds no behaviour of its own.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        MyBase.DoInsert(p_modelState)
    End Sub

#Region "Work Order Confirmation Details"

    Private Sub Do_CompleteWorkOrder(ByVal p_modelState As ModelState)
        ' The key "GUID" must hold a value whose text is a GUID: a missing key fails at ToString,
        ' and any other text makes the Guid constructor throw a FormatException.
        Dim p_workorderguid As Guid = New Guid(p_modelState.HashTable("GUID").ToString)
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim da As DbDataAdapter
        Dim VWOC As New View.WorkOrderListView
        ' The connection is created closed and is only attached to the adapter's select command;
        ' DbDataAdapter.Fill opens a closed connection for the fill and closes it again, so no
        ' explicit Open or Close is needed.
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim dt As New DataTable("WorkOrderComplete")
        da = daoHelper.GetAdapterWithCommandBuilder()

        ' Selects every column of WorkOrderListView for one row. The key is written into the SQL
        ' text as a quoted literal, and because it comes from a Guid value, its text holds only
        ' hex digits and hyphens.
        dac.AddRawSQLText("SELECT * ")
        dac.AddRawSQLText(" FROM " & VWOC.ViewName)
        dac.AddRawSQLText(" WHERE ")
        dac.AddRawSQLText(" GUID = '")
        dac.AddRawSQLText(p_workorderguid.ToString & "'")
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(dt)
        ' The table is named "WorkOrderComplete" but is stored under the generic key "DataTable".
        p_modelState.HashTable.Add("DataTable", dt)
    End Sub

#End Region

    ''' <summary>
    ''' Returns the name unchanged so that it can be concatenated inline, but only if it is
    ''' non-empty and made solely of letters, digits, underscore, dot and square brackets. Example:
    ''' "dbo.[Work_Order_Main]" passes, "Work Order" fails on the space, and an empty string fails
    ''' because the pattern needs at least one character.
    ''' </summary>
    Private Shared Function CheckTableName(ByVal tableName As String) As String
        If Not Regex.IsMatch(tableName, "^[A-Za-z0-9_\.\[\]]+$") Then
            Throw New ArgumentException("Invalid table name.")
        End If
        Return tableName
    End Function

    ''' <summary>
    ''' Returns the list unchanged when every character is a hex digit, hyphen, single quote, comma,
    ''' whitespace or brace; letters G to Z, semicolons and parentheses make it throw. The pattern
    ''' ends in *, so an empty string passes and leaves the callers with an empty IN list.
    ''' </summary>
    Private Shared Function CheckGuidList(ByVal guidList As String) As String
        If Not Regex.IsMatch(guidList, "^[0-9A-Fa-f\-',\s{}]*$") Then
            Throw New ArgumentException("Invalid GUID list.")
        End If
        Return guidList
    End Function

    Private Sub Do_GetReference(ByVal p_modelState As Utilities.ModelState)
        ' The table to read comes from the caller through "Table_Name" and passes CheckTableName
        ' before it reaches the SQL text, while the work order key is bound as a typed parameter
        ' through AddSQLExpression.
        Dim p_tableName As String = p_modelState.HashTable("Table_Name").ToString
        Dim p_workorderguid As Guid = New Guid(p_modelState.HashTable("GUID").ToString)
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim da As DbDataAdapter
        Dim schemaFields As New WorkOrderField
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim dt As New DataTable
        da = daoHelper.GetAdapterWithCommandBuilder()

        dac.AddRawSQLText("SELECT * ")
        dac.AddRawSQLText(" FROM " & CheckTableName(p_tableName))
        dac.AddRawSQLText(" WHERE ")
        ' The filter column is always GUID, so whichever table is named must have a GUID column,
        ' and the row returned is that table's row, not necessarily a WorkOrderMain row.
        dac.AddSQLExpression("GUID", "=", p_workorderguid, DbType.Guid)
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(dt)
        p_modelState.HashTable.Add("DataTable", dt)
    End Sub

    Private Sub Do_GetCompSub(ByVal p_modelState As Utilities.ModelState)
        ' "GUIDList" must already be in SQL list form, each GUID in single quotes and separated by
        ' commas, because only "GUID IN ( " and ")" are added around it; CheckGuidList checks the
        ' characters but adds no quotes. Example: two quoted GUIDs joined by a comma become GUID
        ' IN ( 'first','second').
        Dim p_subscriberguid As String = p_modelState.HashTable("GUIDList").ToString
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim da As DbDataAdapter
        Dim schemaFields As New SubscriberMain
        Dim tablename As String = schemaFields.TableName
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim ds As New DataSet
        da = daoHelper.GetAdapterWithCommandBuilder()

        dac.AddRawSQLText("SELECT * ")
        dac.AddRawSQLText(" FROM " & tablename)
        dac.AddRawSQLText(" WHERE ")
        dac.AddRawSQLText("GUID IN ( " & CheckGuidList(p_subscriberguid))
        dac.AddRawSQLText(")")
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(ds)
        ' Filled into a DataSet rather than a DataTable, so the subscriber rows arrive as the
        ' first table of the set stored under "DataSet".
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Same query shape as Do_GetCompSub, reading the Circuit schema table; the same "GUIDList"
    ''' format rules apply.
    ''' </summary>
    Private Sub Do_GetCompCircuit(ByVal p_modelState As Utilities.ModelState)
        Dim p_circuitguid As String = p_modelState.HashTable("GUIDList").ToString
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim da As DbDataAdapter
        Dim schemaFields As New Common.Schema.Circuit
        Dim tablename As String = schemaFields.TableName
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim ds As New DataSet
        da = daoHelper.GetAdapterWithCommandBuilder()

        dac.AddRawSQLText("SELECT * ")
        dac.AddRawSQLText(" FROM " & tablename)
        dac.AddRawSQLText(" WHERE ")
        dac.AddRawSQLText("GUID IN ( " & CheckGuidList(p_circuitguid))
        dac.AddRawSQLText(")")
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(ds)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Same query shape again, against the BillingAccount schema table, with the same "GUIDList"
    ''' format.
    ''' </summary>
    Private Sub Do_GetCompAccount(ByVal p_modelState As Utilities.ModelState)
        Dim p_accountguid As String = p_modelState.HashTable("GUIDList").ToString
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim da As DbDataAdapter
        Dim schemaFields As New Common.Schema.BillingAccount
        Dim tablename As String = schemaFields.TableName
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim ds As New DataSet
        da = daoHelper.GetAdapterWithCommandBuilder()

        dac.AddRawSQLText("SELECT * ")
        dac.AddRawSQLText(" FROM " & tablename)
        dac.AddRawSQLText(" WHERE ")
        dac.AddRawSQLText("GUID IN ( " & CheckGuidList(p_accountguid))
        dac.AddRawSQLText(")")
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(ds)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub


    ''' <summary>
    ''' Maps the client's component name to the display whose schema is returned. For an unknown
    ''' name the method returns before anything is added, so the caller finds no "DataSet" key.
    ''' Example: "CiscoSets" selects "CiscoPhone.List", while any unlisted name exits at once.
    ''' </summary>
    Private Sub Do_GetComponentEmptyRecord(ByVal p_modelState As Utilities.ModelState)
        Dim component As String = p_modelState.HashTable("Component").ToString
        Dim displayName As String
        Select Case component
            Case "BillingAccounts"
                displayName = "BillingAccountOrder.List.WorkOrderSelect"
            Case "SetDevices"
                displayName = "SetManagement.WorkOrderSelect"
            Case "Circuits"
                displayName = "Circuit.WorkOrderSelect"
            Case "Subscribers"
                displayName = "SubscriberOrder.WorkOrderSelect"
            Case "Hardware"
                displayName = "HardwareOrder.WorkOrderSelect"
            Case "StandardSetDevice"
                displayName = "StandardSetDevice.InsertUpdate.ForWorkOrder"
            Case "BulkImportProject"
                displayName = "BulkImportProject.InsertUpdate.ForWorkOrder"
            Case "CellPhones"
                displayName = "CellPhone.List.WorkOrderSelect"
            Case "AuthCodes"
                displayName = "AuthorizationCode.WorkOrderSelect"
            Case "General"
                displayName = "GeneralTask.WorkOrderSelect"
            Case "LandRadios"
                displayName = "LandRadio.InsertUpdate.ForWorkOrder"
            Case "AS5300Sets"
                displayName = "AS5300Phone.List"
            Case "CiscoSets"
                displayName = "CiscoPhone.List"
            Case Else
                Exit Sub
        End Select
        Dim DB As New DisplayBuilderHelper
        ' Only the display name, the model state and the user's privileges are passed and no
        ' record key, so the result depends on the component type and the privileges, not on any
        ' stored record.
        Dim ds As DataSet = DB.BuildDisplaySchemaByUserPrivileges(p_modelState, displayName, Me.m_UserPrivs, Nothing)

        '== Load Template Data
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Unlike the other component lookups, this reads the SetManagementList view rather than a
    ''' table, so the rows carry that view's columns; "GUIDList" follows the same quoted,
    ''' comma-separated format.
    ''' </summary>
    Private Sub Do_GetCompSetDevice(ByVal p_modelState As Utilities.ModelState)
        Dim p_setguid As String = p_modelState.HashTable("GUIDList").ToString
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim da As DbDataAdapter
        Dim schemaFields As New View.SetManagementList
        Dim viewname As String = schemaFields.ViewName
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim ds As New DataSet
        da = daoHelper.GetAdapterWithCommandBuilder()

        dac.AddRawSQLText("SELECT * ")
        dac.AddRawSQLText(" FROM " & viewname)
        dac.AddRawSQLText(" WHERE ")
        dac.AddRawSQLText("GUID IN ( " & CheckGuidList(p_setguid))
        dac.AddRawSQLText(")")
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(ds)
        p_modelState.HashTable.Add("DataSet", ds)

    End Sub

#Region "Set Management"

    ''' <summary>
    ''' Sends nothing unless the work order is found in the WorkOrderComplete view and its first
    ''' row's subscriber address passes StringManip.ValidateEmailAddress; in every other case it
    ''' returns silently. The key here is "WorkOrderGUID", not "GUID".
    ''' </summary>
    Private Sub Do_EmailSubscriber(ByVal p_modelstate As Utilities.ModelState)
        Dim p_workorderguid As Guid = New Guid(p_modelstate.HashTable("WorkOrderGUID").ToString)
        Dim dt_workorderCompleteView As DataTable = getWorkOrderCompleteTable(p_workorderguid)
        Dim workorderCompleteView As New Unique.CAIRS.Common.Schema.View.WorkOrderComplete
        Dim EmailaddressField As String = workorderCompleteView.Fn(View.WorkOrderComplete.Fields.Sub_EmailAddress)
        ' "StatusCode" is read before the row check, so a missing key throws even when no mail
        ' would be sent; its text goes verbatim into the subject and body.
        Dim statuscode As String = p_modelstate.HashTable("StatusCode").ToString
        If dt_workorderCompleteView.Rows.Count > 0 Then
            Dim SubscriberEmailAddress As String = dt_workorderCompleteView.Rows(0)(EmailaddressField).ToString
            If StringManip.ValidateEmailAddress(SubscriberEmailAddress) Then
                sendEmailToSubscriber(SubscriberEmailAddress, statuscode, dt_workorderCompleteView)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Composes and sends one plain-text message from the first row of the WorkOrderComplete table,
    ''' so the caller must pass a table with at least one row. Example: work order number 1045 with
    ''' status code "Completed" gives the subject "Your work order - 1045 has been Completed.".
    ''' </summary>
    Private Sub sendEmailToSubscriber(ByVal p_emailAddress As String, ByVal p_statusCode As String, ByVal p_wocTable As DataTable)
        Dim workorderCompleteView As New Unique.CAIRS.Common.Schema.View.WorkOrderComplete
        Dim FnCreateUserLastNameField As String = workorderCompleteView.Fn(View.WorkOrderComplete.Fields.User_LastName)
        Dim FnCreateUserNameField As String = workorderCompleteView.Fn(View.WorkOrderComplete.Fields.User_FirstName)
        Dim FnWorkOrderNoField As String = workorderCompleteView.Fn(View.WorkOrderComplete.Fields.WorkOrderNumber)
        Dim FnCreateDateField As String = workorderCompleteView.Fn(View.WorkOrderComplete.Fields.System_OpenDate)

        Dim firstName As String = p_wocTable.Rows(0)(FnCreateUserNameField).ToString
        Dim lastName As String = p_wocTable.Rows(0)(FnCreateUserLastNameField).ToString
        Dim workOrderNo As String = p_wocTable.Rows(0)(FnWorkOrderNoField).ToString
        ' CDate needs a value that converts to a date, so a DBNull open date throws here;
        ' ToShortDateString formats with the current thread's culture.
        Dim createDate As String = CDate(p_wocTable.Rows(0)(FnCreateDateField)).ToShortDateString
        Dim EmailSubject As String = "Your work order - " & workOrderNo & " has been " & p_statusCode & "."
        ' Trim drops the joining space when one name is blank, so with no first name the greeting
        ' carries just the last name, without a leading space.
        Dim FullName As String = String.Concat(firstName, " ", lastName).Trim
        Dim EmailBody As String = "Dear " & FullName & vbCrLf & _
                    "Your work order - " & workOrderNo & " which was opened on " & createDate & " has been " & p_statusCode
        Dim EmailObj As New EmailSend
        ' The single address is written as a one-entry, semicolon-terminated list.
        EmailObj.TO_ADDRESS_STRING = p_emailAddress & ";"
        EmailObj.EMAIL_SUBJECT = EmailSubject
        EmailObj.EMAIL_BODY = EmailBody
        EmailObj.SendEmail()

    End Sub
    ''' <summary>
    ''' Returns every column of WorkOrderComplete for the key, which is bound as a typed parameter;
    ''' the table is empty, not Nothing, when no row matches.
    ''' </summary>
    Private Function getWorkOrderCompleteTable(ByVal p_Guid As Guid) As DataTable
        Dim workorderCompleteView As New View.WorkOrderComplete
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim da As System.Data.Common.DbDataAdapter
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dt_workordercompleteview As New DataTable
        da = daoHelper.GetAdapterWithCommandBuilder

        dac.AddRawSQLText("SELECT * FROM ")
        dac.AddRawSQLText(workorderCompleteView.ViewName)
        dac.AddRawSQLText(" WHERE ")
        dac.AddSQLExpression(workorderCompleteView.Fn(View.WorkOrderComplete.Fields.GUID), "=", p_Guid, System.Data.DbType.Guid)
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(dt_workordercompleteview)

        Return dt_workordercompleteview
    End Function
#End Region

#Region "Work Order Header Functions"
    ''' <summary>
    ''' Shared, so it runs without an instance. It reads the header view through an explicit column
    ''' list built by SelectStar from the view's fields, runs it with ExecuteDataSet and takes the
    ''' first result table.
    ''' </summary>
    Public Shared Function GetWorkOrderHeader(ByVal woGUID As Guid) As DataTable

        ' Set up objects
        Dim woHeader As New View.WorkOrderHeader
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)

        Dim dao As New DAOHelper.DAOCommandBuilder(daoHelper)
        dao.AddRawSQLText(DAOHelper.SelectStar(woHeader.ViewFields))
        dao.AddRawSQLText(" FROM ")
        dao.AddRawSQLText(woHeader.ViewName)
        dao.AddRawSQLText(" WHERE ")
        dao.AddSQLExpression(woHeader.Fn(View.WorkOrderHeader.Fields.GUID), "=", woGUID, DbType.Guid)
        Dim dbc As System.Data.Common.DbCommand = dao.BuildDbCommand(True)
        Dim dt_WorkOrderHeader As DataTable = daoHelper.DB.ExecuteDataSet(dbc).Tables(0)

        ' The result is renamed to the view name so that callers can find it by that name after
        ' adding it to their own DataSet.
        dt_WorkOrderHeader.TableName = woHeader.ViewName
        Return dt_WorkOrderHeader
    End Function

    ''' <summary>
    ''' Shared update of the description and portal request of one WorkOrderMain row, where an empty
    ''' string means the column is left alone. Callers must supply at least one non-empty value,
    ''' because with both empty the SET list has no assignment.
    ''' </summary>
    Public Shared Sub DoUpdate_WODesc(ByVal woGUID As Guid, ByVal woDesc As String, Optional ByVal portalRequest As String = "")
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim da As DbDataAdapter
        Dim schemaFields As New Schema.WorkOrderMain
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        ' The table name is a literal here, while the column names come from the WorkOrderMain
        ' schema.
        Dim tablename As String = "Work_Order_Main"

        da = daoHelper.GetAdapterWithCommandBuilder()
        dac.AddRawSQLText("UPDATE " & tablename)
        dac.AddRawSQLText(" SET ")
        If woDesc <> "" Then
            dac.AddSQLExpression(schemaFields.Fn(Schema.WorkOrderMain.Fields.Description, False), "=", woDesc, System.Data.DbType.String)
        End If
        If portalRequest <> "" Then
            ' The comma is added only when both assignments are present. Example: a description
            ' and a portal request give two assignments joined by a comma, while an empty
            ' description leaves only the portal request assignment.
            If woDesc <> "" Then dac.AddRawSQLText(",")
            dac.AddSQLExpression(schemaFields.Fn(Schema.WorkOrderMain.Fields.Portal_Request, False), "=", portalRequest, System.Data.DbType.String)
        End If

        dac.AddRawSQLText(" WHERE ")
        dac.AddSQLExpression(schemaFields.Fn(Schema.WorkOrderMain.Fields.GUID, False), "=", woGUID, DbType.Guid)
        Dim dbc As DbCommand = dac.BuildDbCommand(True)
        ' Runs as a non-query without checking the affected-row count, so a key that matches no
        ' row updates nothing and raises no error.
        daoHelper.DB.ExecuteNonQuery(dbc)
    End Sub


#End Region

#Region "Maintain Data"

    ''' <summary>
    ''' Saves an edited work order from the posted "DataSet", which must contain tables named after
    ''' the WorkOrderField table, the WorkCenterView view and the WorkOrderStatic view; a missing
    ''' name makes Tables return Nothing, and the step using that table then fails. "WorkOrderGUID"
    ''' must hold a boxed Guid, since CType cannot turn a string into one.
    ''' </summary>
    Private Sub Do_UpdateWorkOrder(ByVal p_modelState As Utilities.ModelState)
        Dim WorkOrderDataField As New WorkOrderField()
        Dim wcSchema As New View.WorkCenterView
        Dim schemaFields As New Schema.WorkOrderMain()
        Dim workorderStaticSchema As New Unique.CAIRS.Common.Schema.View.WorkOrderStatic

        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt_workOrderDataField As DataTable = ds.Tables(WorkOrderDataField.TableName)
        Dim dtWCView As DataTable = ds.Tables(wcSchema.ViewName)
        Dim dtWorkOrder As DataTable = ds.Tables(workorderStaticSchema.ViewName)
        Dim workOrderGuid As Guid = CType(p_modelState.HashTable("WorkOrderGUID"), Guid)

        ' Order matters: UpdateWorkCenters sets IsWorkCenterChange, which
        ' SendUserUpdatesOnWorkCenterUpdate reads afterwards, so reversing those two would skip
        ' the user mail. The activity entry is logged last and is reached only when every earlier
        ' step returned without throwing.
        SendSubscriberEmailUpdate(dtWorkOrder, workOrderGuid)
        UpdateWorkOrder(dtWorkOrder, workOrderGuid)
        UpdateWorkCenters(dtWCView, workOrderGuid)
        UpdateDataFields(dt_workOrderDataField, workOrderGuid)
        SendUserUpdatesOnWorkCenterUpdate(workOrderGuid)
        Activity.StandardActions.LogWorkOrderActivity(Me.m_UserPrivs, workOrderGuid, "Work Order Saved")
    End Sub

    Private Sub SendSubscriberEmailUpdate(dtWorkOrder As DataTable, workOrderGuid As Guid)
        Dim emailWorkOrder As New EmailWorkOrder
        ' Takes Current_Status from the first row of the static table, converts it with CInt and
        ' passes it as the variable named priority, so the table needs at least one row with a
        ' numeric status.
        Dim priority As Integer = CInt(dtWorkOrder.Rows(0)(Schema.WorkOrderMain.Fields.Current_Status.ToString))
        emailWorkOrder.SendSubscriberWorkOrderStatusUpdate(workOrderGuid, priority)
    End Sub

    ''' <summary>
    ''' Mails only when this save changed at least one work center status; the recipients are the
    ''' users of the order's current work center as the order DTO reports them under this instance's
    ''' privileges.
    ''' </summary>
    Private Sub SendUserUpdatesOnWorkCenterUpdate(workOrderGuid As Guid)
        If IsWorkCenterChange Then
            Dim emailWorkOrder As New EmailWorkOrder
            Dim workOrderDTO As New EmailDto.WorkOrder(workOrderGuid)
            Dim userGuids As List(Of Guid) = workOrderDTO.UsersInCurrentWorkCenter(m_UserPrivs)
            emailWorkOrder.SendUserEmailToUserOnWorkCenterChange(workOrderDTO, userGuids)
        End If
    End Sub

    ''' <summary>
    ''' Walks every posted work center row. Each row is first compared with its stored association,
    ''' loaded through EmailDto.WorkCenterView, and then written with UpdateWorkCenterRecord.
    ''' Because the comparison comes before that row's write, the DTO holds the values from before
    ''' this save.
    ''' </summary>
    Private Sub UpdateWorkCenters(dtWCView As DataTable, woGUID As Guid)
        Dim wcSchema As New View.WorkCenterView

        For Each row As DataRow In dtWCView.Rows
            ' The row's key: the order's own work center association (the work center's GUID is shared by every order).
            Dim wcGuid As Guid = CType(row(wcSchema.Fn(View.WorkCenterView.Fields.GUID)), Guid)
            ' The stored value is cast straight to the CurrentStatus enum, and the enum member's
            ' name from ToString becomes the status text in the user mail.
            Dim workCenterStatus As Schema.WorkOrderMain.CurrentStatus = CType(row(wcSchema.Fn(View.WorkCenterView.Fields.Current_Status)), Schema.WorkOrderMain.CurrentStatus)
            Dim status As String = workCenterStatus.ToString
            Dim workCenterName As String = row(wcSchema.Fn(View.WorkCenterView.Fields.WorkCenterName)).ToString
            Dim message As String = ""
            Dim userGuidValue As Guid = GuidHelper.ObjectToGuid(row(wcSchema.Fn(View.WorkCenterView.Fields.SentToUserGUID)))
            Dim userGuid As String

            ' An empty GUID is turned into "" so that UpdateWorkCenterRecord writes NULL for the
            ' assigned user instead of the empty GUID.
            If userGuidValue = Guid.Empty Then
                userGuid = ""
            Else
                userGuid = userGuidValue.ToString
            End If
            ' IsOptional must convert with CInt; a DBNull value throws here.
            Dim isOptional As Integer = CInt(row(wcSchema.Fn(View.WorkCenterView.Fields.IsOptional)))

            ' Compares as strings, so any non-empty message counts. A DBNull or empty message
            ' leaves message as "", and UpdateWorkCenterRecord then keeps the stored message
            ' unchanged.
            If row(wcSchema.Fn(View.WorkCenterView.Fields.AttnMsg)).ToString() > "" Then
                message = row(wcSchema.Fn(View.WorkCenterView.Fields.AttnMsg))
            End If

            Dim workCenterViewDTO As New EmailDto.WorkCenterView(wcGuid)

            ' Only the assignment mail depends on the Enable_Email setting; the status comparison
            ' and the write below run regardless. The mail goes out only when a user is assigned
            ' and differs from the stored one. Example: stored user A and posted user B sends
            ' mail, stored B and posted B does not, and stored none with posted B sends, since the
            ' Is Nothing test covers the case where the nullable comparison has no value.
            If CBool(SystemSettings.GetSystemSetting("Enable_Email")) Then
                '== if an Assigned user is specified on the WO Work Center and it is not the user already stored, then send the user an email
                If userGuid <> "" AndAlso (workCenterViewDTO.DTO.SentToUserGUID <> userGuidValue OrElse workCenterViewDTO.DTO.SentToUserGUID Is Nothing) Then
                    SendUserEmailUpdate(woGUID, workCenterName, status, userGuid, message)
                End If
            End If
            '== it means that the work order status will change even if work center is not opened. because the complete activity checks for Complte status of work orders not in the open state
            '== so that is OK
            If workCenterStatus <> workCenterViewDTO.DTO.CurrentStatus Then
                IsWorkCenterChange = True
            End If
            UpdateWorkCenterRecord(wcGuid, workCenterStatus, userGuid, isOptional, message)
        Next
    End Sub

    Private Sub SendUserEmailUpdate(workOrderGuid As Guid, workCenterName As String, workOrderStatus As String, userGuid As String, message As String)
        Dim emailWorkOrder As New EmailWorkOrder

        emailWorkOrder.SendUserEmailWorkOrderAssignedToAUser(workOrderGuid, workCenterName, workOrderStatus, userGuid, message)
    End Sub

    ''' <summary>
    ''' Writes one WorkOrderWorkCenterAssoc row identified by wcGUID. The status goes in as a
    ''' numeric literal through CByte, so an enum value outside 0 to 255 throws OverflowException.
    ''' Optional_Stop is written on every call.
    ''' </summary>
    Private Sub UpdateWorkCenterRecord(ByVal wcGUID As Guid, ByVal wcStatus As Schema.WorkOrderMain.CurrentStatus, ByVal sentTO As String, ByVal IsOptional As Integer, Optional ByVal AttnMsg As String = "")
        Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim DA As DbDataAdapter
        Dim wcSchema As New WorkOrderWorkCenterAssoc
        Dim DBC As System.Data.Common.DbCommand
        Dim dbConnection As DbConnection = DAOHelper.DB.CreateConnection
        Dim DACB As New DAOHelper.DAOCommandBuilder(DAOHelper)
        Dim dt As New DataTable
        DA = DAOHelper.GetAdapterWithCommandBuilder


        DACB.AddRawSQLText("UPDATE " & wcSchema.TableName)
        DACB.AddRawSQLText(" SET " & wcSchema.Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status, False) & " = " & CByte(wcStatus))
        ' AttnMsg is bound as a parameter and set only when non-empty, so an empty message keeps
        ' whatever message is already stored.
        If AttnMsg <> "" Then
            DACB.AddRawSQLText(", " & wcSchema.Fn(WorkOrderWorkCenterAssoc.Fields.AttnMsg, False) & " = ")
            DACB.AddSQLParameter(wcSchema.Fn(WorkOrderWorkCenterAssoc.Fields.AttnMsg, False), AttnMsg, DbType.String)
        End If

        DACB.AddRawSQLText(", " & wcSchema.Fn(WorkOrderWorkCenterAssoc.Fields.Optional_Stop, False) & " = " & IsOptional)
        ' The assigned user becomes the quoted GUID text or NULL; the caller passes "" for the
        ' empty GUID to reach the NULL branch.
        If sentTO <> "" Then
            DACB.AddRawSQLText(", " & wcSchema.Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID, False) & " = '" & sentTO & "'")
        Else
            DACB.AddRawSQLText(", " & wcSchema.Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID, False) & " = NULL")
        End If


        DACB.AddRawSQLText(" WHERE ")
        DACB.AddSQLExpression(wcSchema.Fn(WorkOrderWorkCenterAssoc.Fields.GUID, False), "=", wcGUID, DbType.Guid)
        DBC = DACB.BuildDbCommand(True)
        ' The UPDATE runs through ExecuteScalar and its result is discarded; no row count is
        ' checked, so a key that matches no row is ignored.
        DAOHelper.DB.ExecuteScalar(DBC)
    End Sub

    ''' <summary>
    ''' Saves one order's custom data field rows by replaying the row states of dtOrderFields
    ''' through a data adapter.
    ''' </summary>
    Private Sub UpdateDataFields(dtOrderFields As DataTable, workOrderGUID As Guid)

        Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim DA As DbDataAdapter
        Dim workOrderFFSchema As New WorkOrderField
        Dim dbConnection As DbConnection = DAOHelper.DB.CreateConnection
        Dim DACB As New DAOHelper.DAOCommandBuilder(DAOHelper)

        Dim dt As New DataTable
        DA = DAOHelper.GetAdapterWithCommandBuilder

        '== Get a blank DataTable from the DB
        DACB.AddRawSQLText("SELECT * ")
        ' The adapter gets its SelectCommand for this order's field rows before Update, because an
        ' adapter driven by a command builder derives its insert, update and delete commands from
        ' that select; filling dt also runs the select once.
        DACB.AddRawSQLText(" FROM " & workOrderFFSchema.TableName)
        DACB.AddRawSQLText(" WHERE ")
        DACB.AddSQLExpression(workOrderFFSchema.Fn(WorkOrderField.Fields.OrderGUID, False), "=", workOrderGUID, DbType.Guid)
        DA.SelectCommand = DACB.BuildDbCommand(True)
        DA.SelectCommand.Connection = dbConnection
        DA.Fill(dt)

        '== now Add the new rows/changed rows
        DA.Update(dtOrderFields)

    End Sub

    ''' <summary>
    ''' Saves the static work order table through the "WorkOrderMain.InsertUpdate.Static" display,
    ''' which is also the display DoLoadWorkOrder reads it from.
    ''' </summary>
    Private Sub UpdateWorkOrder(ByVal dtWorkOrder As DataTable, ByVal workOrderGUID As Guid)
        Dim displayBuilderHlpr As New DisplayBuilderHelper
        Dim dsTmp As New DataSet
        ' A copy is added because a DataTable can belong to only one DataSet, and dtWorkOrder
        ' still belongs to the posted set; adding the original would throw.
        dsTmp.Tables.Add(dtWorkOrder.Copy)
        Dim displayName As String = "WorkOrderMain.InsertUpdate.Static"
        Dim isSuccessful As Boolean = displayBuilderHlpr.SaveAllDataForDisplay(dsTmp, displayName, 0, 0, DataRowState.Unchanged)
    End Sub

#Region "Private Sub Do_SelectWorkOrder"

    ''' <summary>
    ''' Loads everything the work order screen needs into one DataSet stored as "DataSet", adds
    ''' "HasPackages", the package object when one exists, and the assignment properties, then logs
    ''' the opening and, when requested, locks the record.
    ''' </summary>
    Private Sub Do_SelectWorkOrder(ByVal p_modelState As Utilities.ModelState)
        Dim WOGuid As Guid = CType(p_modelState.HashTable("WorkOrderGUID"), Guid)
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dsWorkOrder As New DataSet

        ' DoLoadWorkOrder replaces dsWorkOrder with the display-built set through its ByRef
        ' parameter, so it must run first; any table added to the original empty set before it
        ' would be lost, and every later loader adds to the replaced set.
        DoLoadWorkOrder(WOGuid, dsWorkOrder, daoHelper, dbConnection, p_modelState)
        DoLoadWorkCenter(WOGuid, dsWorkOrder, daoHelper, dbConnection)
        DoLoadDataFieldPosition(WOGuid, dsWorkOrder, daoHelper, dbConnection)
        '== added for custom data fields control
        DoLoadDataField(WOGuid, dsWorkOrder, daoHelper, dbConnection)
        DoLoadCustomFields(dsWorkOrder, daoHelper, dbConnection)
        DoLoadCustomDropDownValues(dsWorkOrder, daoHelper, dbConnection)
        DoLoadRelatedTableRecords(WOGuid, dsWorkOrder, daoHelper, dbConnection)
        DoLoadHistoryGrid(WOGuid, dsWorkOrder, daoHelper, dbConnection)
        LoadPackageInfo(WOGuid, p_modelState)
        Dim da As New DAOHelper(Nothing, Nothing, Nothing)
        ' A second DAOHelper checks whether any WorkPackage row points at this order through
        ' OrderGUID, and the Boolean result is stored as "HasPackages".
        Dim thereIsPackage As Boolean = RecordInUse(da, WOGuid, "WorkPackage", WorkPackage.Fields.OrderGUID.ToString)
        p_modelState.HashTable.Add("HasPackages", thereIsPackage)

        p_modelState.HashTable.Add("DataSet", dsWorkOrder)
        Me.DoSelect_AddAssignmentPropertiesToModelState(p_modelState, WOGuid)

        Activity.StandardActions.LogWorkOrderActivity(Me.m_UserPrivs, WOGuid, "Work Order Opened")

        ' Locking applies only when the model state carries "RecordLocking_UseRecordLocking" and
        ' its value converts to True; a missing key means no lock.
        If p_modelState.HashTable.Contains("RecordLocking_UseRecordLocking") Then
            If CBool(p_modelState.HashTable("RecordLocking_UseRecordLocking")) Then

                LockRecord(p_modelState, "WorkOrder.SELECT", WOGuid)

            End If
        End If

    End Sub
#End Region


    ''' <summary>
    ''' Returns the DataSet kept inside the serialized model state stored for a related record.
    ''' RelatedModelState starts as Nothing and is set by DoLoadRelatedModelState through ByRef, and
    ''' the stored state must itself contain a "DataSet" key.
    ''' </summary>
    Private Sub Do_GetRelatedModelState(ByVal p_modelState As Utilities.ModelState)
        Dim RelatedRecordGUID As Guid = CType(p_modelState.HashTable("RelatedRecordGUID"), Guid)
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dsWorkOrder As New DataSet
        Dim RelatedModelState As Utilities.ModelState = Nothing
        DoLoadRelatedModelState(RelatedRecordGUID, RelatedModelState, daoHelper, dbConnection)
        dsWorkOrder = CType(RelatedModelState.HashTable("DataSet"), DataSet)
        p_modelState.HashTable.Add("DataSet", dsWorkOrder)
    End Sub


    ''' <summary>
    ''' Rewrites every stored related model state. It reads all related record GUIDs with no filter,
    ''' then for each GUID loads the state, passes it through CompressAndSerializeModelState and
    ''' saves the resulting NewModelState under the same GUID. A failure on one row throws and stops
    ''' the loop, and rows already processed stay rewritten.
    ''' </summary>
    Private Sub Do_CleanUpComponentModelState(ByVal p_modelState As Utilities.ModelState)
        Dim mRelatedModelstates As New WorkOrderRelatedModelStates
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dsRelatedModelstates As New DataSet
        Dim errorMsg As String = ""
        ''= get the dataset, we only need the GUID column
        Dim dbCmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        dbCmdBuilder.AddRawSQLText("SELECT " & mRelatedModelstates.Fn(WorkOrderRelatedModelStates.Fields.RelatedRecordGUID, False))
        dbCmdBuilder.AddRawSQLText(" FROM " & mRelatedModelstates.TableName)
        dsRelatedModelstates = daoHelper.DB.ExecuteDataSet(dbCmdBuilder.BuildDbCommand(True))
        Dim dt As DataTable = dsRelatedModelstates.Tables(0)
        For Each dr As DataRow In dt.Rows
            '==get the current ModelState:
            Dim relatedModelState As New Utilities.ModelState("WorkOrder.SELECT")
            ' The ModelState created just above is replaced here through ByRef by the deserialized
            ' one, and errorMsg receives that state's ActionKey.
            DoLoadRelatedModelState(CType(dr(0), Guid), relatedModelState, daoHelper, dbConnection, errorMsg)
            '== reprocess the model state (i/e. clean it up)
            Dim cmpMdlState As New CompressAndSerializeModelState(relatedModelState)
            '== update the modelstate
            DoUpdateRelatedModelState(CType(dr(0), Guid), cmpMdlState.NewModelState, daoHelper, dbConnection)
        Next

    End Sub

    ''' <summary>
    ''' Returns only the order's related-record rows, the same table Do_SelectWorkOrder includes in
    ''' its larger set.
    ''' </summary>
    Private Sub Do_GetRelatedRecords(ByVal p_modelState As Utilities.ModelState)
        Dim WOGuid As Guid = CType(p_modelState.HashTable("WorkOrderGUID"), Guid)
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim dsWorkOrder As New DataSet
        DoLoadRelatedTableRecords(WOGuid, dsWorkOrder, daoHelper, dbConnection)
        p_modelState.HashTable.Add("DataSet", dsWorkOrder)
    End Sub

    ''' <summary>
    ''' Lists related orders and troubles through the base DoList with the RelatedOrdersAndTroubles
    ''' key set.
    ''' </summary>
    Private Sub Do_ListRelatedOrdersAndTroubles(p_modelState As ModelState)
        MyBase.DoList(p_modelState, New Keys.RelatedOrdersAndTroubles.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Adds the order's activity history, newest first, leaving out entries whose source code
    ''' equals the System log source.
    ''' </summary>
    Private Sub DoLoadHistoryGrid(ByVal WorkOrderGUID As Guid, ByRef dsWorkOrder As DataSet, daoHelper As DAOHelper, dbConnection As DbConnection)
        '== Overall Notes
        Dim displayBuilderHlpr As New DisplayBuilderHelper
        '== need to group the search items, as an AND group
        Dim gp As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        ' The sort column is the enum member name, so it must match the column name in the
        ' display.
        Dim OrderBy As String = "ORDER BY " & Common.Schema.WorkOrderActivity.Fields.Activity_Date.ToString & " DESC"

        gp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.WorkOrderActivity.Fields.OrderGUID.ToString, "=", WorkOrderGUID, DbType.Guid, ""))
        gp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.WorkOrderActivity.Fields.SrcCode.ToString, "<>", DTO.Table.WorkOrderActivity.LogSource.System, DbType.Byte, ""))

        Dim dsHistory As DataSet = displayBuilderHlpr.BuildDisplayDataByUserPrivileges("WorkOrderInformation.WorkOrderCautions", Me.m_UserPrivs, gp, OrderBy)

        ' A copy is needed because the first table still belongs to dsHistory, and a table can
        ' belong to only one DataSet.
        dsWorkOrder.Tables.Add(dsHistory.Tables(0).Copy)
    End Sub

    ''' <summary>
    ''' Adds "WorkOrderPackageObject" only when the order has a package, so callers must test for
    ''' the key rather than expect a Nothing value.
    ''' </summary>
    Private Sub LoadPackageInfo(ByVal workOrderGuid As Guid, ByVal modelState As Utilities.ModelState)
        Dim dtos As New WorkOrderProjectPackage.Dtos(workOrderGuid)
        If dtos.Package IsNot Nothing Then
            modelState.HashTable.Add("WorkOrderPackageObject", dtos.Package)
        End If
    End Sub

    ''' <summary>
    ''' Builds the work order's own tables from three displays, header first, then adjustable, then
    ''' static, each filtered on the GUID column by the user's privileges. dsWorkOrder is replaced
    ''' by the header set, and tables from the later displays are added only when no table of that
    ''' name is present yet.
    ''' </summary>
    Private Sub DoLoadWorkOrder(ByVal WorkOrderGUID As Guid, ByRef dsWorkOrder As DataSet, daoHelper As DAOHelper, dbConnection As DbConnection, p_modelState As Utilities.ModelState)
        '== Overall data    ((bring the header in first as a table
        '( the last table in the dataset is the header table))
        Dim displayBuilderHlpr As New DisplayBuilderHelper
        Dim dsTmp As DataSet = displayBuilderHlpr.BuildDisplayDataByUserPrivileges("WorkOrderMain.InsertUpdate.Header", Me.m_UserPrivs, WorkOrderGUID, "GUID", , p_modelState)
        dsWorkOrder = dsTmp
        Dim dsAdjustable As DataSet = displayBuilderHlpr.BuildDisplayDataByUserPrivileges("WorkOrderAdjustable.List", Me.m_UserPrivs, WorkOrderGUID, "GUID", , p_modelState)
        '== Just add the 2 datasets, so all the tables will be in the structure
        For Each Tbl As DataTable In dsAdjustable.Tables
            ' On a name clash the earlier display wins. Example: if the header and static displays
            ' both return a table named X, the header's X stays and the static one is dropped.
            ' Copy is required because Tbl still belongs to its source set.
            If dsWorkOrder.Tables.Contains(Tbl.TableName) = False Then
                dsWorkOrder.Tables.Add(Tbl.Copy)
            End If
        Next
        dsTmp = displayBuilderHlpr.BuildDisplayDataByUserPrivileges("WorkOrderMain.InsertUpdate.Static", Me.m_UserPrivs, WorkOrderGUID, "GUID", , p_modelState)
        For Each Tbl As DataTable In dsTmp.Tables
            If dsWorkOrder.Tables.Contains(Tbl.TableName) = False Then
                dsWorkOrder.Tables.Add(Tbl.Copy)
            End If
        Next
    End Sub

#Region "Drop Components"

    ''' <summary>
    ''' Unlinks one component from an order by deleting the WorkOrderRelatedRecords rows that match
    ''' both the order and the record GUID; when no row matches it throws, so dropping a component
    ''' that is not linked fails instead of passing silently.
    ''' </summary>
    Private Sub Do_DropComponent(p_modelState As ModelState)
        Dim p_woGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("WorkOrderGUID"))
        Dim p_compGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("ComponentRecordGUID"))
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection
        Dim vWorkOrderComponentLog As New WorkOrderRelatedRecords
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        dac.CreateRawSQLText("DELETE FROM " & vWorkOrderComponentLog.TableName & " WHERE ")
        dac.AddSQLExpression(vWorkOrderComponentLog.Fn(WorkOrderRelatedRecords.Fields.OrderGUID, False), " = ", p_woGuid, DbType.Guid)
        dac.AddRawSQLText(" AND ")
        dac.AddSQLExpression(vWorkOrderComponentLog.Fn(WorkOrderRelatedRecords.Fields.RecordGUID, False), " = ", p_compGuid, DbType.Guid)
        Dim dbCmd As DbCommand = dac.BuildDbCommand(True)
        dbCmd.Connection = dbConnection
        ' ExecuteNonQuery on a bare DbCommand needs an open connection, so it is opened here; the
        ' Finally closes the connection and disposes the command whether the delete succeeds or
        ' throws.
        dbCmd.Connection.Open()
        Try
            Dim cnt As Integer = dbCmd.ExecuteNonQuery()
            If cnt = 0 Then
                Throw New Exception(" DELETE Component from Table Name - " & vWorkOrderComponentLog.TableName)
            End If
        Finally
            dbCmd.Connection.Close()
            dbCmd.Dispose()
        End Try
    End Sub

#End Region

#Region "Assign Components"
    ''' <summary>
    ''' Handler for "WorkOrder.INSERT.ASSIGNCOMPONENT", also reachable from elsewhere in the
    ''' assembly. Passing userPrivs replaces m_UserPrivs on this instance for all later calls, not
    ''' only this one.
    ''' </summary>
    Friend Sub Do_AssignComponent(p_ModelState As ModelState, Optional userPrivs As Privileges = Nothing)

        If userPrivs IsNot Nothing Then
            Me.m_UserPrivs = userPrivs
        End If

        Dim woGuid As Guid = GuidHelper.ObjectToGuid(p_ModelState.HashTable("WorkOrderGUID"))
        Dim compGuid As Guid = GuidHelper.ObjectToGuid(p_ModelState.HashTable("ComponentRecordGUID"))
        ' "Component" is required. "AltGUID" is read for every type but stored only for set
        ' devices, and "ComponentName" is optional and defaults to the empty string.
        Dim component As String = p_ModelState.HashTable("Component").ToString
        Dim directoryLineGuid As Guid = GuidHelper.ObjectToGuid(p_ModelState.HashTable("AltGUID"))
        Dim componentKeyName As String = String.Empty
        If p_ModelState.HashTable.Contains("ComponentName") Then
            componentKeyName = p_ModelState.HashTable("ComponentName").ToString
        End If

        AssignComponent(woGuid, compGuid, component, directoryLineGuid, componentKeyName)

    End Sub

    ''' <summary>
    ''' Links one component record to a work order by inserting a WorkOrderRelatedRecords row.
    ''' Optional columns are written only when they apply, and the insert throws when no row is
    ''' written.
    ''' </summary>
    Public Sub AssignComponent(ByVal WOGuid As Guid, ByVal compGUID As Guid, ByVal componentType As String, ByVal directoryLineGUID As Guid, ByVal ComponentKeyName As String)
        Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim wacschema As New WorkOrderRelatedRecords
        ' The action key is the component type plus ".Select"; for "Circuits" it is
        ' "Circuits.Select", and Logger.GetActionGUID turns it into the ActionKeyGUID stored with
        ' the row.
        Dim actionKey As String = componentType & ".Select"
        Dim actionGuid As Guid = Logger.GetActionGUID(actionKey)
        Dim arrComponent As String() = Split(actionKey, ".")
        ' The same component string is mapped to the componentType enum, which decides the
        ' optional columns below and is stored as a byte.
        Dim componentTypeEnum As woDataComponents.componentType = WorkOrderRelatedRecords.ComponentStringToEnum(componentType, False)
        Dim WOScheme As New WorkOrderMain
        ' Looks up the billed assignment for this component through the WorkOrderMain instance; an
        ' empty GUID means none was found.
        Dim BilledPrimaryGuid As Guid = WOScheme.FixBilledAssignment__GetBilledAssignmentGUID(componentTypeEnum, compGUID)

        '== 3/28/14 - Some reason, the first group-by guid was the same as the record guid
        Dim groupingGuid As Guid = Guid.NewGuid
        ' groupingGuid becomes the new row's own GUID, so every assignment gets a distinct key,
        ' and nothing here checks for an existing link to the same component.
        Dim dac As New DAOHelper.DAOInsertCommandBuilder(DAOHelper, wacschema.TableName)
        '== Insert a new Record in WorkOrderRelatedRecords table with Component name to be assigned to the Work Order.
        dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.GUID, False), groupingGuid, DbType.Guid)
        dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.OrderGUID, False), WOGuid, DbType.Guid)
        dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.RecordGUID, False), compGUID, DbType.Guid)
        dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.ActionKeyGUID, False), actionGuid, DbType.Guid)
        ' Now is the local time of the process running this code.
        dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.ActivityDate, False), Now, DbType.Date)
        dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.ComponentType, False), componentTypeEnum, DbType.Byte)
        ' The BilledAssignmentGUID column is written only when a billed assignment was found.
        ' Otherwise it is left to its database default.
        If BilledPrimaryGuid <> Guid.Empty Then
            dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.BilledAssignmentGUID, False), BilledPrimaryGuid, DbType.Guid)
        End If
        '== if the component being inserted is a set device, add the DirectoryLine GUID
        If componentTypeEnum = woDataComponents.componentType.Set_Device Then
            If directoryLineGUID <> Guid.Empty Then
                dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.AltGUID, False), directoryLineGUID, DbType.Guid)
            End If
        End If
        '== for these components, add the key name as well
        If (componentTypeEnum = woDataComponents.componentType.Set_Device AndAlso ComponentKeyName <> String.Empty) OrElse
                (componentTypeEnum = woDataComponents.componentType.Circuit AndAlso ComponentKeyName <> String.Empty) OrElse
                (componentTypeEnum = woDataComponents.componentType.HGs AndAlso ComponentKeyName <> String.Empty) OrElse
                (componentTypeEnum = woDataComponents.componentType.SBCServers AndAlso ComponentKeyName <> String.Empty) OrElse
                (componentTypeEnum = woDataComponents.componentType.VMBox AndAlso ComponentKeyName <> String.Empty) OrElse
                (componentTypeEnum = woDataComponents.componentType.Cell_Phone AndAlso ComponentKeyName <> String.Empty) Then
            ' Only six component types store the key name, and only when it is non-empty; for
            ' every other type ComponentKeyName is ignored even if supplied. Example: a circuit
            ' named C-12 stores C-12, while a billing account with a name stores none.
            dac.AddField(wacschema.Fn(WorkOrderRelatedRecords.Fields.Component_Number_or_Name, False), ComponentKeyName, DbType.String)
        End If

        ' The Using blocks dispose both the command and the connection, closing the connection
        ' even when ExecuteNonQuery or the row-count check throws.
        Using dbCmd As DbCommand = dac.BuildDbCommand(True)
            Using dbCon As DbConnection = DAOHelper.DB.CreateConnection
                dbCmd.Connection = dbCon
                dbCmd.Connection.Open()
                Dim cnt As Integer = dbCmd.ExecuteNonQuery()
                If cnt = 0 Then
                    ' The message joins the action key and the text without a space, for example
                    ' "Circuits.SelectTable Name - WorkOrderComponentLog".
                    Throw New Exception(actionKey & "Table Name - WorkOrderComponentLog")
                End If
            End Using
        End Using
    End Sub

#End Region


    ''' <summary>
    ''' Adds the order's work center rows, ordered by status and then by PositionInTimeFrame.
    ''' </summary>
    Private Sub DoLoadWorkCenter(ByVal WorkOrderGUID As Guid, ByRef dsWorkOrder As DataSet, daoHelper As DAOHelper, dbConnection As DbConnection)
        Dim displayBuilderHlpr As New DisplayBuilderHelper

        '== need to group the search items, as an AND group
        Dim gp As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

        Dim OrderBy As String = "ORDER BY " & View.WorkCenterView.Fields.Current_Status.ToString & ", " & View.WorkCenterView.Fields.PositionInTimeFrame.ToString

        gp.AddItemToSearch(New Utilities.Search.Item(View.WorkCenterView.Fields.OrderGUID.ToString, "=", WorkOrderGUID, DbType.Guid, ""))

        Dim dsWorkCenter As DataSet = displayBuilderHlpr.BuildDisplayDataByUserPrivileges("WorkCenterView.List", Me.m_UserPrivs, gp, OrderBy)

        dsWorkOrder.Tables.Add(dsWorkCenter.Tables(0).Copy)

    End Sub

    ''' <summary>
    ''' Adds the order's data field position rows, sorted by FieldPosition.
    ''' </summary>
    Private Sub DoLoadDataFieldPosition(ByVal WorkOrderGUID As Guid, ByRef dsWorkOrder As DataSet, daoHelper As DAOHelper, dbConnection As DbConnection)
        Dim displayBuilderHlpr As New DisplayBuilderHelper

        '== need to group the search items, as an AND group
        Dim gp As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        Dim OrderBy As String = "ORDER BY " & View.WorkOrderDataField.Fields.FieldPosition.ToString
        gp.AddItemToSearch(New Utilities.Search.Item(View.WorkOrderDataField.Fields.OrderGUID.ToString, "=", WorkOrderGUID, DbType.Guid, ""))

        Dim dsDataFieldAssoc As DataSet = displayBuilderHlpr.BuildDisplayDataByUserPrivileges("WorkOrderInformation.DataFieldView", Me.m_UserPrivs, gp, OrderBy)

        dsWorkOrder.Tables.Add(dsDataFieldAssoc.Tables(0).Copy)

    End Sub

    ''' <summary>
    ''' Adds the order's custom data field values, with no sort order given.
    ''' </summary>
    Private Sub DoLoadDataField(ByVal WorkOrderGUID As Guid, ByRef dsWorkOrder As DataSet, daoHelper As DAOHelper, dbConnection As DbConnection)
        '== added for custom data field handling.
        Dim displayBuilderHlpr As New DisplayBuilderHelper

        '== need to group the search items, as an AND group
        Dim gp As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

        gp.AddItemToSearch(New Utilities.Search.Item(WorkOrderField.Fields.OrderGUID.ToString, "=", WorkOrderGUID, DbType.Guid, ""))
        Dim dsDataFields As DataSet = displayBuilderHlpr.BuildDisplayDataByUserPrivileges("WorkOrderInformation.WorkOrderField", Me.m_UserPrivs, gp)
        dsWorkOrder.Tables.Add(dsDataFields.Tables(0).Copy)
    End Sub

    ''' <summary>
    ''' Loads every drop-down value of the view, not only those for this order, sorted by Name.
    ''' dsWorkOrder is passed ByVal, but as a reference type the filled table still lands in the
    ''' caller's set; Fill creates a table named after the view, or appends to an existing table of
    ''' that name.
    ''' </summary>
    Private Sub DoLoadCustomDropDownValues(ByVal dsWorkOrder As DataSet, daoHelper As DAOHelper, dbConnection As DbConnection)
        Dim schemaFields As New View.WorkFlowFieldDropDownValues
        Dim tablename As String = schemaFields.ViewName
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        dac.AddRawSQLText("SELECT * ")
        dac.AddRawSQLText(" FROM " & schemaFields.ViewName)
        dac.AddRawSQLText(" ORDER BY " & schemaFields.Fn(View.WorkFlowFieldDropDownValues.Fields.Name))
        Dim da As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(dsWorkOrder, tablename)
    End Sub

    ''' <summary>
    ''' Loads every WorkFlowCustomField row, with no filter, into a table named after the schema
    ''' table.
    ''' </summary>
    Private Sub DoLoadCustomFields(ByVal dsWorkOrder As DataSet, daoHelper As DAOHelper, dbConnection As DbConnection)
        Dim schemaFields As New Common.Schema.WorkFlowCustomField
        Dim tablename As String = schemaFields.TableName
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        dac.AddRawSQLText("SELECT * ")
        dac.AddRawSQLText(" FROM " & schemaFields.TableName)

        Dim da As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(dsWorkOrder, tablename)
    End Sub


    ''' <summary>
    ''' Adds the order's component rows from WorkOrderCompLastActionView as a table named after the
    ''' view. The order GUID is written into the SQL as a quoted literal, whose text, coming from a
    ''' Guid, holds only hex digits and hyphens.
    ''' </summary>
    Private Sub DoLoadRelatedTableRecords(ByVal WorkOrderGUID As Guid, ByRef dsWorkOrder As DataSet, daoHelper As DAOHelper, dbConnection As DbConnection)
        Dim schemaFields As New View.WorkOrderCompLastActionView
        '== Note, we re-use the schema field values because they are aliased and so are the same for every table
        Dim tablename As String = schemaFields.ViewName
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        dac.AddRawSQLText("SELECT " & schemaFields.ViewName & ".*")
        dac.AddRawSQLText(" FROM " & tablename)
        dac.AddRawSQLText(" WHERE ")
        dac.AddRawSQLText(tablename & "." & schemaFields.Fn(View.WorkOrderCompLastActionView.Fields.OrderGUID))
        dac.AddRawSQLText("='" & WorkOrderGUID.ToString & "'")
        Dim da As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder
        da.SelectCommand = dac.BuildDbCommand(True)
        da.SelectCommand.Connection = dbConnection
        da.Fill(dsWorkOrder, tablename)

    End Sub
    ''' <summary>
    ''' Loads the serialized model state stored for one related record and replaces p_ModelState
    ''' with it through ByRef, while msActionKey receives its ActionKey. ExecuteScalar returns only
    ''' the first column of the first row, so with several rows for one GUID only one is used, and
    ''' with none the byte array is Nothing.
    ''' </summary>
    Private Sub DoLoadRelatedModelState(ByVal relatedRecordGUID As Guid, ByRef p_ModelState As Utilities.ModelState, daoHelper As DAOHelper, dbConnection As DbConnection, Optional ByRef msActionKey As String = "")
        Dim schemaFields As New WorkOrderRelatedModelStates
        Dim serializeHelper As New Utilities.Serialize
        '== Note, we re-use the schema field values because they are aliased and so are the same for every table
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        dac.AddRawSQLText("SELECT " & schemaFields.Fn(WorkOrderRelatedModelStates.Fields.ModelStateHash, False))
        dac.AddRawSQLText(" FROM " & schemaFields.TableName)
        dac.AddRawSQLText(" WHERE ")
        dac.AddRawSQLText(schemaFields.TableName & "." & schemaFields.Fn(WorkOrderRelatedModelStates.Fields.RelatedRecordGUID, False))
        dac.AddRawSQLText("='" & relatedRecordGUID.ToString & "'")

        Dim modelStateContents As Byte() = CType(daoHelper.DB.ExecuteScalar(dac.BuildDbCommand(True)), Byte())
        p_ModelState = serializeHelper.DeserializeModelState(modelStateContents)
        msActionKey = p_ModelState.ActionKey
    End Sub

    ''' <summary>
    ''' Serializes the model state and overwrites both the blob and its size in the related record's
    ''' row. It throws when no row matches, so the row must already exist, since this method only
    ''' updates.
    ''' </summary>
    Private Sub DoUpdateRelatedModelState(ByVal relatedRecordGUID As Guid, ByVal p_modelState As Utilities.ModelState, daoHelper As DAOHelper, dbConnection As DbConnection)
        Dim schemaFields As New WorkOrderRelatedModelStates
        Dim serializeHelper As New Utilities.Serialize
        '== Get the contents of the model state into a byte array
        Dim contents As Byte() = serializeHelper.SerializeBinary(p_modelState)
        ' The byte length is stored alongside the blob in ModelStateSize. For example, a 2048-byte
        ' serialized state stores 2048.
        Dim size As Integer = contents.Length
        '== Note, we re-use the schema field values because they are aliased and so are the same for every table
        Dim dac As New DAOHelper.DAOCommandBuilder(daoHelper)
        dac.AddRawSQLText("UPDATE " & schemaFields.TableName)
        dac.AddRawSQLText(" SET ")
        dac.AddSQLExpression(schemaFields.Fn(WorkOrderRelatedModelStates.Fields.ModelStateHash, False), "=", contents, DbType.Binary)
        dac.AddRawSQLText(",")
        dac.AddSQLExpression(schemaFields.Fn(WorkOrderRelatedModelStates.Fields.ModelStateSize, False), "=", size, DbType.Int32)
        dac.AddRawSQLText(" WHERE ")
        dac.AddSQLExpression(schemaFields.Fn(WorkOrderRelatedModelStates.Fields.RelatedRecordGUID, False), "=", relatedRecordGUID, DbType.Guid)

        Dim dbc As DbCommand = dac.BuildDbCommand(True)
        Dim cnt As Integer = daoHelper.DB.ExecuteNonQuery(dbc)
        If cnt = 0 Then
            Throw New Exception(" Error updating records in Table Name - WorkOrderRelatedModelstate")
        End If

    End Sub
#End Region

#Region "Import Components from file"
    ''' <summary>
    ''' Delegates the start of an import to the shared helper.
    ''' </summary>
    Private Sub Do_ImportComponentInsertBegin(p_modelState As ModelState)
        WorkOrderComponentImportHelper.DoInsertBegin(p_modelState)
    End Sub


    ''' <summary>
    ''' Walks every import row and tries each component type in turn. A type whose accessor yields
    ''' no GUID for that row is skipped, so one row can add several related-record rows. Each link
    ''' is a separate insert through AssignComponent, so a failure part way through keeps the links
    ''' already written.
    ''' </summary>
    Private Sub Do_ImportComponentInsert(p_modelState As ModelState)
        Dim helper As New WorkOrderComponentImportHelper(p_modelState)

        For i As Integer = 0 To helper.RowCount - 1
            Do_ImportComponentInsert_AssignComponent(helper, i, "SetDevices", helper.SetMainGUID(i), helper.SetNumber(i), helper.DirectoryLineGUID(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "CellPhones", helper.CellPhoneGUID(i), helper.CellPhoneNumber(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "Circuits", helper.CircuitGUID(i), helper.CircuitName(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "AuthCodes", helper.AuthorizationCodeGUID(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "BillingAccounts", helper.BillingAccountGUID(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "General", helper.GeneralTaskGUID(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "LandRadios", helper.LandRadioGUID(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "Subscribers", helper.SubscriberGUID(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "Hardware", helper.HardwareGUID(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "StandardSetDevice", helper.HardwareGUID(i))
            Do_ImportComponentInsert_AssignComponent(helper, i, "BulkImportProject", helper.HardwareGUID(i))
        Next

    End Sub

    ''' <summary>
    ''' Inserts only when compGuid has a value. A missing directoryLineGuid becomes Guid.Empty,
    ''' which AssignComponent treats as no directory line. Example: a set device row with a GUID but
    ''' no directory line GUID is linked without AltGUID.
    ''' </summary>
    Private Sub Do_ImportComponentInsert_AssignComponent(hlp As WorkOrderComponentImportHelper, i As Integer, ByVal compType As String, ByVal compGuid As Guid?, Optional compName As String = "", Optional directoryLineGuid As Guid? = Nothing)
        If compGuid IsNot Nothing Then
            Dim dlGuid As Guid = Guid.Empty
            If directoryLineGuid IsNot Nothing Then dlGuid = CType(directoryLineGuid, Guid)

            AssignComponent(hlp.WorkOrderGUID(i), CType(compGuid, Guid), compType, dlGuid, compName)
        End If

    End Sub
#End Region

    ''' <summary>
    ''' After the base display load, switches the captions from order to trouble when the model
    ''' state flags the record as a trouble ticket.
    ''' </summary>
    Protected Overrides Sub AfterBasicDisplayLoaded(p_modelState As Utilities.ModelState)
        MyBase.AfterBasicDisplayLoaded(p_modelState)


        ' The result is a nullable Boolean. In the If below, Nothing counts as False, so only a
        ' value of True changes the captions.
        Dim isTrouble As Boolean? = ConvHelper.TryBoolean(p_modelState.HashTable(Schema.WorkOrderMain.Fields.IsTroubleTicket.ToString))

        If isTrouble Then

            WorkOrderMain.ChangeCaptionOrderToTrouble(p_modelState)

        End If
    End Sub

End Class
