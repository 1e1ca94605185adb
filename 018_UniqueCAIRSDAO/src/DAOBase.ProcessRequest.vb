' Core request handling for DAOBase. ProcessRequest stores the caller's privileges, waits on the
' database pause check and dispatches the action key. The order is: the basic list, select,
' update, insert and delete keys; then summary, site-association and organization-association
' keys; then the overridable custom handler. Around that dispatch sit shared helpers: creating,
' renaming and end-dating billed-assignment rows; clearing assignments and cross-connects on
' delete; record locking; saved searches; scalar lookups; and select or update commands built
' without a display. m_UserPrivs is set on each request and read by most helpers, so
' ProcessRequest or a Friend LockRecord overload must run first. m_connection and m_transaction
' are optional and shared by the display builders and scalar lookups.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Meta.Process
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports System.Runtime.CompilerServices
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Core.Business
Imports Unique.Framework.ModelStateUtil
Imports Unique.Framework.Generic
Imports Unique.Framework.Generic.Association
Imports Unique.Framework.Logging

Partial Public Class DAOBase
    Implements IDAOHandler

    ''' <summary>
    ''' Set by ProcessRequest and by the Friend LockRecord overloads; it stays Nothing until one of
    ''' them runs. Display building, locking, saved searches and activity logging all read it.
    ''' </summary>
    Protected Friend m_UserPrivs As Privileges
    ''' <summary>
    ''' Assigned once in the constructor. It supplies the action keys, display keys, sort fields and
    ''' assignment schemas that every path reads.
    ''' </summary>
    Protected m_settings As DAOBaseHelper

    ''' <summary>
    ''' Optional shared transaction. DoSelect can adopt it from the model state, and
    ''' InitializeConnectionAndTransaction can create it. DisplayBuilderHelper receives it, and
    ''' ExecuteScalarBySearch uses it when asked to.
    ''' </summary>
    Private m_transaction As System.Data.Common.DbTransaction = Nothing
    Private m_connection As System.Data.Common.DbConnection = Nothing
    ''' <summary>
    ''' Shared schema instance; the billed-assignment rename and insert helpers read column names
    ''' from it.
    ''' </summary>
    Private schAssnBill As New Schema.BilledAssignment

    ''' <summary>
    ''' Returns early only when tracking is off and no primary field is named, so a non-empty
    ''' TrackChangesPrimaryField alone turns tracking on. It reads m_UserPrivs, so it must run after
    ''' ProcessRequest.
    ''' </summary>
    Public Sub TrackChangesIfNeeded(p_modelState As ModelState)
        If m_settings.ShouldTrackDataChanges = False AndAlso String.IsNullOrEmpty(m_settings.TrackChangesPrimaryField) Then Exit Sub

        Framework.Logging.StandardActions.TrackChangesFromModelForMeta(p_modelState, m_UserPrivs.CoreUser)
    End Sub

    Friend ReadOnly Property UserPrivileges As Privileges
        Get
            Return m_UserPrivs
        End Get
    End Property

    Public Sub New(settings As DAOBaseHelper)
        m_settings = settings
    End Sub

    Public Sub ProcessRequest(p_modelState As ModelState, p_privileges As Privileges) Implements IDAOHandler.ProcessRequest
        ' Stored first because every dispatched action reads the privileges through this field.
        m_UserPrivs = p_privileges

        ' Runs before any action, so a paused or shut-down database stops the request before it
        ' touches data.
        DbPause.CheckPauseOrShutdown()

        'Check for the requested action so we can decide what method to run.
        ProcessRequest_PerformAction(p_modelState)
        ' The hook runs after the action but before "FriendlyDataName" is written, so the
        ' settings' NameOfData always wins over a value the hook puts under that key.
        AfterProcessRequest(p_modelState)
        p_modelState.HashTable("FriendlyDataName") = m_settings.NameOfData
    End Sub
    Protected Overridable Sub AfterProcessRequest(modState As ModelState)

    End Sub

    Private Sub ProcessRequest_PerformAction(p_modelState As ModelState)
        ' An exact equality test. A handler built with ExcludeAllActions alone (2) routes every
        ' key, even an empty one, to ManageCustomActionKey. Combined flags such as
        ' ExcludeAllActions Or IncludeSiteAssociation (3) do not match and are dispatched
        ' normally.
        If Me.m_settings.SelectedOption = DAOBaseHelper.Options.ExcludeAllActions Then
            Me.ManageCustomActionKey(p_modelState)
            Exit Sub

        ElseIf p_modelState.ActionKey = String.Empty Then
            Me.ManageEmptyActionKey(p_modelState)
            Exit Sub

        End If
        ' Keys are compared in order and the first match wins, so if two configured keys share a
        ' value, the earlier case runs. Handlers without basic actions go straight to the other
        ' action interfaces.
        If m_settings.Actions.HasBasicActions = True Then
            Dim paramActionKey As String = p_modelState.ActionKey
            Select Case paramActionKey
                Case m_settings.Actions.ListKey
                    DoListBase(p_modelState)
                    Exit Select
                Case m_settings.Actions.SelectKey
                    DoSelect(p_modelState)
                    Exit Select
                Case m_settings.Actions.UpdateKey
                    DoUpdate(p_modelState)
                    Exit Select
                Case m_settings.Actions.InsertBeginKey
                    DoInsertBegin(p_modelState)
                    Exit Select
                Case m_settings.Actions.InsertKey
                    DoInsert(p_modelState)
                    Exit Select
                Case m_settings.Actions.DeleteKey
                    DoDelete(p_modelState)
                    Exit Select
                Case Else
                    ProcessRequest_ManageOtherActionInterfaces(p_modelState)
            End Select
        Else
            ProcessRequest_ManageOtherActionInterfaces(p_modelState)
        End If
    End Sub

    ''' <summary>
    ''' Tries summary, then site association, then organization association; each returns True once
    ''' it handles the key. Only a key that none of them claims reaches ManageCustomActionKey.
    ''' </summary>
    Private Sub ProcessRequest_ManageOtherActionInterfaces(p_modelState As ModelState)
        If m_settings.Actions.SummaryInterface IsNot Nothing Then
            If Me.ProcessRequest_ManageSummaryActions(p_modelState) = True Then
                Exit Sub
            End If
        End If
        If m_settings.Actions.Site IsNot Nothing Then
            If Me.ProcessRequest_ManageSiteAssociationActions(p_modelState) = True Then
                Exit Sub
            End If
        End If
        If m_settings.Actions.Org IsNot Nothing Then
            If Me.ProcessRequest_ManageOrgAssociationActions(p_modelState) = True Then
                Exit Sub
            End If
        End If

        ManageCustomActionKey(p_modelState)
    End Sub

    ''' <summary>
    ''' True when the key matched one of the two organization-association keys; False lets the
    ''' caller try the next handler.
    ''' </summary>
    Protected Function ProcessRequest_ManageOrgAssociationActions(p_modelState As ModelState) As Boolean
        Dim paramActionKey As String = p_modelState.ActionKey

        Select Case paramActionKey
            Case m_settings.Actions.Org.SelectOrgAssociation
                Me.OrgAssocDoList(p_modelState)
            Case m_settings.Actions.Org.UpdateOrgAssociation
                Me.OrgAssocDoUpdate(p_modelState)
            Case Else
                Return False
        End Select

        Return True

    End Function

    ''' <summary>
    ''' True when the key matched the site-association select or update key; False passes the
    ''' request on.
    ''' </summary>
    Protected Function ProcessRequest_ManageSiteAssociationActions(p_modelState As ModelState) As Boolean
        Dim paramActionKey As String = p_modelState.ActionKey

        Select Case paramActionKey
            Case m_settings.Actions.Site.SelectSiteAssociation
                Me.DoSelectSiteAssociation(p_modelState)
            Case m_settings.Actions.Site.UpdateSiteAssociation
                Me.DoUpdateSiteAssociation(p_modelState)
            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Only the list-summary key is handled here; any other key returns False.
    ''' </summary>
    Protected Function ProcessRequest_ManageSummaryActions(p_modelState As ModelState) As Boolean
        Dim paramActionKey As String = p_modelState.ActionKey
        'Call one of the procedures based on the action setting
        'In the procedures the code for parameter checking and error handling is done.

        Select Case paramActionKey
            Case m_settings.Actions.SummaryInterface.ListSummaryKey
                Me.DoSummaryList(p_modelState)
            Case Else
                Return False
        End Select

        Return True

    End Function
    ''' <summary>
    ''' Base behaviour rejects the key with the InvalidAction resource message. Handlers with their
    ''' own actions override this to handle them.
    ''' </summary>
    Protected Overridable Sub ManageCustomActionKey(p_modelState As ModelState)
        Throw New Exception(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
    End Sub

    ''' <summary>
    ''' Reached only when the action key is empty and ExcludeAllActions is not the selected option.
    ''' </summary>
    Protected Overridable Sub ManageEmptyActionKey(p_modelState As ModelState)
        Throw New Exception(String.Format(My.Resources.InvalidAction, "(Undefined Action Key)"))
    End Sub

    ''' <summary>
    ''' This method will obtain the guid for the associated assignment record
    ''' </summary>
    ''' <param name="recordGuid">This is the guid of the record for which we want to obtain an assignment record.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function GetAssignmentGuid(recordGuid As Guid) As Guid
        ' Looks up the Assignment row whose configured column holds the record GUID and returns
        ' that row's GUID. A Nothing or empty AssignmentGUIDFieldName skips the lookup and returns
        ' Guid.Empty.
        Dim assignmentRecordGuid As Guid

        If Me.m_settings.AssignmentGUIDFieldName <> String.Empty Then
            assignmentRecordGuid = ExecuteScalarByRecord(("Assignment"), Schema.Assignment.Fields.GUID.ToString, recordGuid, m_settings.AssignmentGUIDFieldName)
        End If

        Return assignmentRecordGuid

    End Function

    'This method created an associated work order record for a record that was just inserted.
    Protected Overridable Function CreateWorkOrderRelatedRecord(p_workOrderGUID As Guid, recGUID As Guid, p_modelState As ModelState, Optional conn As System.Data.Common.DbConnection = Nothing, Optional trans As System.Data.Common.DbTransaction = Nothing) As Boolean

        ' The logger gets the caller's connection and transaction only when a connection is
        ' passed; otherwise it works on its own.
        Dim orderWorfkow As New WorkOrderComponentLogger(p_modelState, m_UserPrivs, p_workOrderGUID, recGUID)

        If conn IsNot Nothing Then
            orderWorfkow.dbConn = conn
            orderWorfkow.dbTrans = trans
        End If

        Try

            orderWorfkow.LogWorkOrderComponentAction()

        Catch ex As Exception
            ' Rethrows as a new Exception whose message is the full text of the original,
            ' including its stack trace; the original exception is not attached as the inner
            ' exception.
            Throw New Exception(ex.ToString)
        End Try


        ' Always True once the log call returns; failures surface only as exceptions.
        Return True

    End Function

    ''' <summary>
    ''' Returns a group with no items that carries only the "Ambiguous_GUID" value, or Nothing when
    ''' that key is absent. The DirectCast requires the stored value to be a Guid.
    ''' </summary>
    Protected Overridable Function DoAction_GetAmbiguousSearchIfFound(p_modelState As ModelState) As Unique.Utilities.Search.Group
        Dim ambSearchGroup As Unique.Utilities.Search.Group = Nothing
        If p_modelState.HashTable.Contains("Ambiguous_GUID") Then
            Dim guidAmbSearch As Guid = DirectCast(p_modelState.HashTable("Ambiguous_GUID"), Guid)
            ambSearchGroup = New Unique.Utilities.Search.Group()
            ambSearchGroup.AmbiguousParentSearchGuid = guidAmbSearch
        End If

        Return ambSearchGroup
    End Function

    ''' <summary>
    ''' Opens a new connection and begins a transaction, keeping both in the shared properties so
    ''' that later DAO calls on this instance join them. On failure both are cleared and the
    ''' exception is rethrown. Committing and closing are left to the caller.
    ''' </summary>
    Protected Sub InitializeConnectionAndTransaction()
        Dim HelperDAO As New DAOHelper(Nothing, Nothing, Nothing)

        Connection = HelperDAO.DB.CreateConnection

        Try
            Connection.Open()


            Try
                Transaction = Connection.BeginTransaction()

            Catch ex As Exception
                Transaction = Nothing
                ' Closes the opened connection before rethrowing, so a failed BeginTransaction
                ' does not leave it open.
                Connection.Close()

                'exit here
                Throw ex
            End Try 'begin transaction


        Catch ex As Exception
            Connection = Nothing

            'exit here
            Throw ex
        End Try 'open

    End Sub

    ''' <summary>
    ''' Removes tables whose names start with the dropdown table prefix (the name DropDownTableName
    ''' gives for an empty field). With skipFilledTables, tables that have rows are kept.
    ''' </summary>
    Protected Sub RemoveDropdownTablesFromDataset(ds As DataSet, skipFilledTables As Boolean)
        Dim dropTables As New List(Of DataTable)
        Dim strDropdownTableName As String = Display.Properties.DropDownTableName(String.Empty)
        For Each dt As DataTable In ds.Tables
            If skipFilledTables AndAlso dt.Rows.Count > 0 Then Continue For
            If dt.TableName.StartsWith(strDropdownTableName) Then
                dropTables.Add(dt)
            End If
        Next

        ' Tables are removed in a second loop because removing from ds.Tables while enumerating it
        ' would break the first loop.
        For Each dt As DataTable In dropTables
            ds.Tables.Remove(dt)
        Next
    End Sub

    ''' <summary>
    ''' Loads the organization associations through the generic association loader, with its
    ''' dropdown loading turned off. OrgAssocDoList_DoList_AfterDataLoaded then adds its own
    ''' preloaded organization dropdown.
    ''' </summary>
    Protected Overridable Sub OrgAssocDoList(p_modelState As ModelState)
        Dim assocSchema As IClsOrganizationAssociationSchema = m_settings.Actions.Org.AssociationSchema

        Dim schOrg As New OrgData
        Dim p As New AssociationParams()
        p.ShouldLoadDropDown = False
        p.SetAssociationSchema(assocSchema.TableName,
                               assocSchema.RecordGuidFieldName,
                               assocSchema.OrganizationGuidFieldName)
        p.SetDropSchema(schOrg.TableName,
                        schOrg.Fn(OrgData.Fields.GUID),
                        schOrg.Fn(OrgData.Fields.Organization_Name))

        Loader.DoLoad(p_modelState, p)

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)
        Me.OrgAssocDoList_DoList_AfterDataLoaded(p_modelState, ds, dt, assocSchema.RecordGuidFieldName, assocSchema.OrganizationGuidFieldName, assocSchema.TableName, schOrg)
    End Sub



    ''' <summary>
    ''' Hides the record-GUID column and shows or hides the GUID columns for display. It then adds
    ''' the organization dropdown table only if the DataSet does not already have one. When the
    ''' table already exists, the method returns before setting the dropdown flags on the column.
    ''' </summary>
    Protected Sub OrgAssocDoList_DoList_AfterDataLoaded(p_modelState As ModelState, dsData As DataSet, dtAssoc As DataTable, fnRecordGuid As String, fnOrgGuid As String, assocTableName As String, schOrg As OrgData)
        Dim OrgGuidColumn As DataColumn = dtAssoc.Columns(fnOrgGuid)
        Display.Properties.ColumnVisible(dtAssoc.Columns(fnRecordGuid), True) = False

        If fnOrgGuid = "GUID" Then
            Display.Properties.ColumnVisible(dtAssoc.Columns(fnOrgGuid), True) = True
        Else
            Display.Properties.ColumnVisible(dtAssoc.Columns("GUID"), True) = False
        End If

        'CO-1181 : Add dropdown
        Dim dropdownTableName As String = Display.Properties.DropDownTableName(fnOrgGuid)
        If dsData.Tables.Contains(dropdownTableName) Then Return

        Dim dropDown As New Common.Helpers.DAOCore.Organization.Dropdown
        Dim dtOrg As DataTable = dropDown.LoadDropdown()
        dtOrg.TableName = dropdownTableName
        dsData.Tables.Add(dtOrg)

        ' Both flags are set so that the display uses the table added above instead of loading the
        ' dropdown again.
        Display.Properties.ColumnDropdownIsPreloaded(OrgGuidColumn) = True
        Display.Properties.ColumnIsDropdown(OrgGuidColumn) = True
    End Sub

    Protected Overridable Sub OrgAssocDoUpdate(p_modelState As ModelState)
        Dim assocSchema As IClsOrganizationAssociationSchema = m_settings.Actions.Org.AssociationSchema
        ' Passing False for skipIfMissingTable means the association table is expected in the
        ' model state's DataSet.
        DoUpdateWithoutDisplay(p_modelState, assocSchema.TableName, False)
    End Sub

    Protected Function DoAddAssignmentRecord(recordGUID As Guid, p_modelState As ModelState) As Boolean

        ' Only the billed-assignment record is created here; the GUID it returns is discarded and
        ' the method reports True.
        DoAddAssignmentRecord_BilledAssignment(recordGUID, p_modelState)

        Return True

    End Function

    ''' <summary>
    ''' This method will delete an associated assignment record
    ''' </summary>
    ''' <param name="deleteRecordGUID">This is the guid of the record for which we are deleting an assignment record.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function DoDeleteAssignmentRecord(deleteRecordGUID As Guid, daoHelper As DAOHelper, Optional transaction As System.Data.Common.DbTransaction = Nothing) As Boolean

        ' The billed-assignment end date is written first, before any Assignment or CrossConnect
        ' change.
        DoDeleteAssignmentRecord_BilledAssignment(deleteRecordGUID, daoHelper, transaction)

        ' In VB, comparing a string with Nothing is also true for an empty string, so both Nothing
        ' and "" return True here without touching Assignment rows.
        If m_settings.AssignmentGUIDFieldName = Nothing Then Return True


        If m_settings.AssignmentGUIDFieldName <> String.Empty Then

            ' Fetches every Assignment row whose configured column holds the deleted record's
            ' GUID.
            Dim assignments As List(Of Unique.Lib.Model.Display.Assignment) = Unique.Lib.Model.Display.CairsSqlServerDB.Record(Of Unique.Lib.Model.Display.Assignment).Fetch($"WHERE {m_settings.AssignmentGUIDFieldName} = @0", deleteRecordGUID)

            'There is only one record expected
            For Each assign As Unique.Lib.Model.Display.Assignment In assignments

                Dim assignmentGuid As Guid = assign.GUID

                ' An assignment tied to a Cisco or AS5300 set only has its SetGUID cleared. The
                ' method returns the update result at once, so cross-connects and the Assignment
                ' delete are skipped for that record.
                If assign.CiscoSetGUID IsNot Nothing OrElse assign.AS5300SetGUID IsNot Nothing Then

                    assign.SetGUID = Nothing

                    Return assign.Update() <> 0

                End If

                ' The CrossConnect dedicated-plant value decides what happens: dedicated rows lose
                ' their assignment link (and their port link when a port is involved), while
                ' non-dedicated rows are deleted.
                Dim DedicatedPlantID As DTO.Table.CrossConnect.DedicatedPlant = IsThisDedicatedPlant(assignmentGuid, daoHelper)

                If DedicatedPlantID = DTO.Table.CrossConnect.DedicatedPlant.Dedicated_Without_Port Then

                    If DoNullifyCrossConnectRecord(assignmentGuid, daoHelper, transaction) = False Then Return False

                ElseIf DedicatedPlantID = DTO.Table.CrossConnect.DedicatedPlant.Dedicated_With_Port Then

                    If DoNullifyCrossConnectRecord(assignmentGuid, daoHelper, transaction, True) = False Then Return False

                ElseIf DedicatedPlantID = DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated Then

                    If DoDeleteCrossConnects(assignmentGuid, daoHelper, transaction) = False Then Return False

                End If

            Next
        End If

        ' Reached after every fetched assignment is processed; it deletes the Assignment rows that
        ' match the configured column.
        Return DoDeleteAssignmentRecord_Update(deleteRecordGUID, daoHelper, transaction)

    End Function

    ''' <summary>
    ''' Reads the first CrossConnect row returned for the assignment and converts its DedicatedPlant
    ''' byte to the enum. When no rows exist, the method returns Not_Dedicated, so the caller
    ''' deletes (finds nothing to delete).
    ''' </summary>
    Protected Function IsThisDedicatedPlant(assignmentGUID As Guid, daohelper As DAOHelper) As DTO.Table.CrossConnect.DedicatedPlant
        Dim schCrossConnect As New CrossConnect()

        Dim builder As New DAOHelper.DAOCommandBuilder(daohelper)

        builder.AddRawSQLText("SELECT * ")
        builder.AddRawSQLText(" FROM CrossConnect")
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schCrossConnect.Fn(CrossConnect.Fields.AssignmentGUID), "=", assignmentGUID, DbType.Guid)

        Dim cmdSelect As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        Dim dsCrossConnectInfo As DataSet = daohelper.DB.ExecuteDataSet(cmdSelect)

        If dsCrossConnectInfo.Tables(0).Rows.Count > 0 Then

            Return CByte(dsCrossConnectInfo.Tables(0).Rows(0).Item(schCrossConnect.Fn(CrossConnect.Fields.DedicatedPlant)))

        End If

        'return a "NA" status if there are no records in the cross connect table
        Return DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated

    End Function
    ''' <summary>
    ''' Joins the caller's transaction when one is given; otherwise it runs through the helper's
    ''' database object. Database errors go to DoDelete_ManageDbException and yield False; any other
    ''' exception propagates.
    ''' </summary>
    Protected Function DoDeleteCrossConnects(assignmentGUID As Guid, daoHelper As DAOHelper, dbtran As System.Data.Common.DbTransaction) As Boolean

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)

        builder.AddRawSQLText("DELETE ")
        builder.AddRawSQLText(" FROM CrossConnect")
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(CrossConnect.Fields.AssignmentGUID.ToString(), "=", assignmentGUID, DbType.Guid)

        Dim cmdDelete As System.Data.Common.DbCommand = builder.BuildDbCommand(True)


        If dbtran IsNot Nothing Then
            cmdDelete.Transaction = dbtran
            cmdDelete.Connection = dbtran.Connection
        End If

        Try
            If dbtran IsNot Nothing Then
                cmdDelete.ExecuteNonQuery()
            Else
                daoHelper.DB.ExecuteNonQuery(cmdDelete)
            End If

        Catch ex As System.Data.Common.DbException
            DoDelete_ManageDbException(ex, daoHelper, assignmentGUID)
            Return False
        End Try

        Return True
    End Function


    ''' <summary>
    '''Should only be called if it is determined that the assignment is a "dedicated plant" and should not be deleted.
    '''Such records are typically part of special demands which remain in inventory upon the user
    '''clicking the delete demand button.
    ''' </summary>
    ''' <param name="assignmentGUID"></param>
    ''' <param name="daoHelper"></param>
    ''' <param name="dbtran"></param>
    ''' <returns></returns>
    ''' <remarks>
    '''By deleting only the assignment guids, the cross connect information is
    '''reflective of leaving the demand in inventory, and is thus preserved(albeit without an associated order)</remarks>
    Protected Function DoNullifyCrossConnectRecord(assignmentGUID As Guid, daoHelper As DAOHelper, dbTrans As System.Data.Common.DbTransaction, Optional removePortAssoc As Boolean = False) As Boolean

        ' Keeps the CrossConnect rows and clears only their AssignmentGUID, plus PortGUID when
        ' removePortAssoc is True, so the plant stays in inventory without an order.
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)

        builder.AddRawSQLText("UPDATE CrossConnect")
        builder.AddRawSQLText(" SET " & CrossConnect.Fields.AssignmentGUID.ToString() & " = NULL ")
        If removePortAssoc Then builder.AddRawSQLText(", " & CrossConnect.Fields.PortGUID.ToString() & " = NULL ")
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(CrossConnect.Fields.AssignmentGUID.ToString(), "=", assignmentGUID, DbType.Guid)

        Dim cmdNullify As System.Data.Common.DbCommand = builder.BuildDbCommand(True)

        If dbTrans IsNot Nothing Then
            cmdNullify.Transaction = dbTrans
            cmdNullify.Connection = dbTrans.Connection
        End If

        Try
            If dbTrans IsNot Nothing Then
                cmdNullify.ExecuteNonQuery()
            Else
                daoHelper.DB.ExecuteNonQuery(cmdNullify)
            End If

        Catch ex As System.Data.Common.DbException
            DoDelete_ManageDbException(ex, daoHelper, assignmentGUID)
            Return False
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Deletes every Assignment row whose configured column equals the deleted record's GUID. The
    ''' Using block disposes the command even when DoDelete_ManageDbException handles an error and
    ''' the method returns False.
    ''' </summary>
    Protected Function DoDeleteAssignmentRecord_Update(deleteRecordGUID As Guid, daoHelper As DAOHelper, Optional transaction As System.Data.Common.DbTransaction = Nothing) As Boolean

        'Delete the assignment record
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)

        'Add the record guid to the sql to delete the current record
        builder.AddRawSQLText("DELETE ")
        builder.AddRawSQLText(" FROM Assignment")
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(m_settings.AssignmentGUIDFieldName, "=", deleteRecordGUID, DbType.Guid)

        Using cmdDelete As System.Data.Common.DbCommand = builder.BuildDbCommand(True)

            If transaction IsNot Nothing Then
                cmdDelete.Transaction = transaction
                cmdDelete.Connection = transaction.Connection
            End If

            Try
                If transaction IsNot Nothing Then
                    cmdDelete.ExecuteNonQuery()
                Else
                    daoHelper.DB.ExecuteNonQuery(cmdDelete)
                End If

            Catch ex As System.Data.Common.DbException
                DoDelete_ManageDbException(ex, daoHelper, deleteRecordGUID)
                Return False
            End Try

        End Using
        Return True
    End Function

    ''' <summary>
    ''' Does nothing when the handler has no billed-assignment association schema or no
    ''' billed-assignment row is found. Otherwise it sets Delete_Date to now on the first row found
    ''' and saves it through the same select command. It runs regardless of
    ''' UseBilledAssignmentSchemaForDeleteOnly.
    ''' </summary>
    Protected Sub DoDeleteAssignmentRecord_BilledAssignment(deleteRecordGUID As Guid, daoHelper As DAOHelper, Optional transaction As System.Data.Common.DbTransaction = Nothing)
        Dim schAssnAssoc As IClsBilledAssignmentAssociationSchema = Me.m_settings.BilledAssignmentAssocSchema
        If schAssnAssoc Is Nothing Then Exit Sub
        Dim schBillAssn As New Schema.BilledAssignment

        Dim cmdSelBillAssn As System.Data.Common.DbCommand = Me.BilledAssignmentSelectByRelatedGuidCommand(daoHelper, deleteRecordGUID, schAssnAssoc, schBillAssn)
        Dim dtBilledAssignment As DataTable = daoHelper.FillDataTable(cmdSelBillAssn, schBillAssn.TableName, False)
        If ADOMod.IsDataTableWithRows(dtBilledAssignment) = False Then Exit Sub

        ' The transaction is attached after the fill, so only the following update runs in it; the
        ' select above runs outside it.
        If transaction IsNot Nothing Then
            cmdSelBillAssn.Transaction = transaction
            cmdSelBillAssn.Connection = transaction.Connection
        End If

        Dim BillingEndDate As DateTime = DateTime.Now
        dtBilledAssignment.Rows(0)(schBillAssn.Fn(Schema.BilledAssignment.Fields.Delete_Date)) = BillingEndDate
        daoHelper.UpdateDataTable(dtBilledAssignment, cmdSelBillAssn)

    End Sub

    ''' <summary>
    ''' Finds the billed-assignment GUID through the association table, then selects that row,
    ''' excluding Switch item types. A missing or DBNull association becomes Guid.Empty in the
    ''' filter.
    ''' </summary>
    Private Function BilledAssignmentSelectByRelatedGuidCommand(daoHelper As DAOHelper, recordGuid As Guid, schAssoc As IClsBilledAssignmentAssociationSchema, schBillAssn As Schema.BilledAssignment) As System.Data.Common.DbCommand

        Dim billedAssignmentGuidObj As Object = Me.ExecuteScalarByRecord(daoHelper, schAssoc.TableName, schAssoc.BilledAssignmentGUIDFieldName, recordGuid, schAssoc.RecordGuidFieldName)

        Dim billedAssignmentGuid As Guid
        If billedAssignmentGuidObj Is Nothing OrElse billedAssignmentGuidObj Is DBNull.Value Then
            billedAssignmentGuid = Guid.Empty
        Else
            billedAssignmentGuid = CType(billedAssignmentGuidObj, Guid)
        End If

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)

        builder.AddRawSQLText("SELECT * FROM ")
        builder.AddRawSQLText(schBillAssn.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schBillAssn.Fn(Schema.BilledAssignment.Fields.GUID), "=", billedAssignmentGuid, DbType.Guid)
        builder.AddRawSQLText(" AND NOT ")
        builder.AddSQLExpression(schBillAssn.Fn(Schema.BilledAssignment.Fields.Item_Type), "=", DTO.Table.BilledAssignment.ItemType.Switch, DbType.Byte)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Sets Billing_End_Date only on account rows where it is still null, so end dates that are
    ''' already set are kept. Unlike the billed-assignment delete, this attaches the transaction
    ''' before the fill, so the select and the update both run in it.
    ''' </summary>
    Protected Sub DoDeleteAssignmentRecord_BilledAssignmentAccounts(daoHelper As DAOHelper, billedAssignmentGUID As Object, billingEndDate As DateTime, Optional transaction As System.Data.Common.DbTransaction = Nothing)

        Dim schBilledAcct As New BilledAssignmentAccounts

        Dim cmdSelBilledAcct As System.Data.Common.DbCommand = BilledAssignmentAccountsSelectByRelatedGuidCommand(daoHelper, billedAssignmentGUID)
        If transaction IsNot Nothing Then
            cmdSelBilledAcct.Transaction = transaction
            cmdSelBilledAcct.Connection = transaction.Connection
        End If

        Dim dtBilledAssignmentAccounts As DataTable = daoHelper.FillDataTable(cmdSelBilledAcct, schBilledAcct.TableName, False)
        If dtBilledAssignmentAccounts.Rows.Count = 0 Then Exit Sub

        Dim dateColName As String = schBilledAcct.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date)
        For Each drBilledAcct As DataRow In dtBilledAssignmentAccounts.Rows
            If drBilledAcct.IsNull(dateColName) = False Then Continue For
            drBilledAcct(dateColName) = billingEndDate
        Next

        daoHelper.UpdateDataTable(dtBilledAssignmentAccounts, cmdSelBilledAcct)

    End Sub

    ''' <summary>
    ''' Same rule as the account end-dating: only null Billing_End_Date values receive
    ''' billingEndDate, and the select and the update share the transaction.
    ''' </summary>
    Protected Sub DoDeleteAssignmentRecord_CustomerCodeBilledAssignmentAssoc(daoHelper As DAOHelper, billedAssignmentGUID As Object, billingEndDate As DateTime, Optional transaction As System.Data.Common.DbTransaction = Nothing)
        Dim schCustCodeBilledAssoc As New CustomerCodeBilledAssignmentAssoc
        Dim cmdSelectBillAssignmentAssoc As System.Data.Common.DbCommand = CustCodeBilledAssignmentAssocSelectByRelatedGuidCommand(daoHelper, billedAssignmentGUID)
        If transaction IsNot Nothing Then
            cmdSelectBillAssignmentAssoc.Transaction = transaction
            cmdSelectBillAssignmentAssoc.Connection = transaction.Connection
        End If

        Dim dtBilledAssociationAssignments As DataTable = daoHelper.FillDataTable(cmdSelectBillAssignmentAssoc, schCustCodeBilledAssoc.TableName, False)
        If dtBilledAssociationAssignments.Rows.Count = 0 Then Exit Sub

        Dim dateCol As String = schCustCodeBilledAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date)
        For Each drCustCodeBilledAssignmentAssoc As DataRow In dtBilledAssociationAssignments.Rows
            If drCustCodeBilledAssignmentAssoc.IsNull(dateCol) = False Then Continue For
            drCustCodeBilledAssignmentAssoc(dateCol) = billingEndDate
        Next

        daoHelper.UpdateDataTable(dtBilledAssociationAssignments, cmdSelectBillAssignmentAssoc)

    End Sub

    ''' <summary>
    ''' SELECT * so that the filled table carries every column back through UpdateDataTable.
    ''' </summary>
    Private Function BilledAssignmentAccountsSelectByRelatedGuidCommand(daoHelper As DAOHelper, billedAssignmentGuid As Object) As System.Data.Common.DbCommand

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim schBlldAcct As New BilledAssignmentAccounts

        builder.AddRawSQLText("SELECT * FROM ")
        builder.AddRawSQLText(schBlldAcct.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schBlldAcct.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), "=", billedAssignmentGuid, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function
    ''' <summary>
    ''' SELECT * over the customer-code association rows for one billed assignment, used for both
    ''' the fill and the update.
    ''' </summary>
    Private Function CustCodeBilledAssignmentAssocSelectByRelatedGuidCommand(daoHelper As DAOHelper, billedAssignmentGuid As Object) As System.Data.Common.DbCommand

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)

        Dim schCustCodeBillAssignmentAssoc As New CustomerCodeBilledAssignmentAssoc
        builder.AddRawSQLText("SELECT * FROM ")
        builder.AddRawSQLText(schCustCodeBillAssignmentAssoc.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schCustCodeBillAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID), "=", billedAssignmentGuid, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function


    Protected Sub DoUpdateBilledAssignment(recordGuid As Guid, p_modelState As ModelState)
        ' The DataSet must already be in the model state; the overload below takes the name and
        ' site from its first row.
        Dim primaryDataSet As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        DoUpdateBilledAssignment(recordGuid, primaryDataSet, p_modelState)
    End Sub

    Protected Sub DoUpdateBilledAssignment(recordGuid As Guid, dsMain As DataSet, p_modelState As ModelState)
        ' Skipped for delete-only configurations, for handlers without an association schema, and
        ' for handlers whose name comes from a parent billed assignment.
        If m_settings.UseBilledAssignmentSchemaForDeleteOnly Then Exit Sub
        If Me.m_settings.BilledAssignmentAssocSchema Is Nothing Then Exit Sub
        If Me.m_settings.BilledAssignmentParentAssocSchema IsNot Nothing Then Exit Sub

        Dim data As BilledAssignmentParentNameAndGuid = BilledAssignment_GetPrimaryNameFieldValue(dsMain, p_modelState)

        ' The base name lookup throws rather than setting DataNotFound, so only an override of
        ' BilledAssignment_GetPrimaryNameFieldValue can skip the update this way.
        If data.DataNotFound Then Exit Sub

        ' Works inside the handler's connection and transaction when they are set.
        Dim DAOHelp As New DAOHelper(Nothing, Me.Transaction, Me.Connection)
        Dim schBillAssn As New Schema.BilledAssignment
        Dim cmdSelBillAssn As System.Data.Common.DbCommand = BilledAssignmentSelectByRelatedGuidCommand(DAOHelp, recordGuid, Me.m_settings.BilledAssignmentAssocSchema, schBillAssn)
        Dim dtBilledAssignment As DataTable = DAOHelp.FillDataTable(cmdSelBillAssn, schBillAssn.TableName)
        If dtBilledAssignment.Rows.Count = 0 Then Exit Sub

        Dim drBilledAssignment As DataRow = dtBilledAssignment.Rows(0)

        'If a change is found proceed to adjust billed assignment records.
        Dim oldBasName As String = drBilledAssignment(schBillAssn.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)).ToString
        Dim billedAssignmentSiteGUID As Guid = GuidHelper.ObjectToGuid(drBilledAssignment(schBillAssn.Fn(Schema.BilledAssignment.Fields.SiteGUID)))
        Dim billedAssignmentParentGUID As Guid = GuidHelper.ObjectToGuid(drBilledAssignment(schBillAssn.Fn(Schema.BilledAssignment.Fields.GUID)))

        ' Continues only if the name or the site changed. Example: a stored name of "555-1000"
        ' against a new name of "555-2000" at the same site counts as a change.
        Dim blnChangeDetected As Boolean = False
        If oldBasName <> data.PrimaryName Then blnChangeDetected = True
        If billedAssignmentSiteGUID <> data.SiteGUID Then blnChangeDetected = True

        If blnChangeDetected = False Then Exit Sub

        Dim dtBAS As DataTable = GetBASDataTable(oldBasName, billedAssignmentParentGUID)
        ' When a parent row of type NoItem has a child of type Old_Telephone, both rows are
        ' renamed in place. Otherwise the old name is kept as a closed history row and the main
        ' row takes the new name and site.
        Dim isPrimaryNumberChanged As Boolean = IsSetPrimaryNumberChanged(dtBAS, billedAssignmentParentGUID)
        If isPrimaryNumberChanged = True Then
            ChangeExistingBASWithNewName(dtBAS, data.PrimaryName)
        Else
            ' The arguments cross over: the main billed-assignment table goes into the dtBillAssn
            ' parameter and the GetBASDataTable result into dtBilledAssignment.
            AdjustBilledAssignmentRecordsForSet(oldBasName, data.PrimaryName, billedAssignmentParentGUID, p_modelState, dtBilledAssignment, dtBAS)
            drBilledAssignment(schBillAssn.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)) = data.PrimaryName
            If data.SiteGUID <> Guid.Empty Then
                drBilledAssignment(schBillAssn.Fn(Schema.BilledAssignment.Fields.SiteGUID)) = data.SiteGUID
            End If
            DAOHelp.UpdateDataTable(dtBilledAssignment, cmdSelBillAssn)
        End If

    End Sub

    ''' <summary>
    ''' True when the date is DBNull or later than now; any other date gives False.
    ''' </summary>
    Private Function ShouldDateToBeUpdated(theDate As Object) As Boolean
        If theDate Is DBNull.Value Then
            Return True
        Else
            If CDate(theDate) > Now Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Writes the new name into every row. The table name is set so that DoUpdateWithoutDisplay
    ''' builds its SELECT * FROM command against the BilledAssignment table.
    ''' </summary>
    Private Sub ChangeExistingBASWithNewName(dtBAS As DataTable, newName As String)

        Dim fnName As String = schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)

        For Each drBAS As DataRow In dtBAS.Rows
            drBAS(fnName) = newName
        Next
        dtBAS.TableName = schAssnBill.TableName
        DoUpdateWithoutDisplay(dtBAS, Nothing)
    End Sub

    ''' <summary>
    ''' Returns the GUID of the first NumberPlanListing row with that directory number, or
    ''' Guid.Empty when none exists.
    ''' </summary>
    Private Function FindTheNumberPlanListingGUID(newDirLine As String) As Guid
        Dim schNumberPlan As New Schema.NumberPlanListing
        Dim srchItem As New Search.Item(schNumberPlan.Fn(Schema.NumberPlanListing.Fields.Directory_Number), "=", newDirLine, DbType.String)
        Dim dt9000 As DataTable = DoSelectWithoutDisplay(schNumberPlan.TableName, srchItem)
        If dt9000.Rows.Count = 0 Then Return Guid.Empty

        Return GuidHelper.ObjectToGuid(dt9000.Rows(0).Item(schNumberPlan.Fn(Schema.NumberPlanListing.Fields.GUID)))
    End Function

    ''' <summary>
    ''' Selects the undeleted rows carrying the old name that are either children of the parent
    ''' billed assignment or the parent row itself. It uses a new DAOHelper, so it does not run in
    ''' the handler's transaction.
    ''' </summary>
    Private Function GetBASDataTable(oldAssnName As String, parentBilledAssignmentGUID As Guid) As DataTable
        Dim schBilledAssn As New Schema.BilledAssignment
        Dim daohlper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(daohlper)
        builder.AddRawSQLText("SELECT * FROM " & schBilledAssn.TableName)
        builder.AddRawSQLText(" WHERE ((")
        builder.AddSQLExpression(schBilledAssn.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), "=", oldAssnName, DbType.String)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(schBilledAssn.Fn(Schema.BilledAssignment.Fields.ParentGUID), "=", parentBilledAssignmentGUID, DbType.Guid)
        builder.AddRawSQLText(") OR (")
        builder.AddSQLExpression(schBilledAssn.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), "=", oldAssnName, DbType.String)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(schBilledAssn.Fn(Schema.BilledAssignment.Fields.GUID), "=", parentBilledAssignmentGUID, DbType.Guid)
        builder.AddRawSQLText("))")
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(schBilledAssn.Fn(Schema.BilledAssignment.Fields.Delete_Date), " IS ", DBNull.Value, DbType.Date)
        Dim ds As DataSet = daohlper.DB.ExecuteDataSet(builder.BuildDbCommand(True))
        Return ds.Tables(0)


    End Function

    ''' <summary>
    ''' Applies only when exactly two rows were found. The child row (ParentGUID equal to the
    ''' parent) supplies newVal and the parent row (GUID equal to the parent) supplies oldVal, each
    ''' only when its name is not blank. A DBNull name gives "" and is skipped.
    ''' </summary>
    Private Function IsSetPrimaryNumberChanged(dtBAS As DataTable, parentBilledAssignmentGUID As Guid) As Boolean
        Dim newVal As Integer
        Dim oldVal As Integer
        Dim verifyVal As Object
        If dtBAS.Rows.Count = 2 Then
            For Each drBilledAssignment As DataRow In dtBAS.Rows
                verifyVal = drBilledAssignment.Item(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name))
                If GuidHelper.ObjectToGuid(drBilledAssignment(schAssnBill.Fn(Schema.BilledAssignment.Fields.ParentGUID))) = parentBilledAssignmentGUID Then
                    If verifyVal IsNot Nothing AndAlso verifyVal.ToString <> "" Then

                        newVal = CInt(drBilledAssignment(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Type)))

                    End If
                End If
                If GuidHelper.ObjectToGuid(drBilledAssignment(schAssnBill.Fn(Schema.BilledAssignment.Fields.GUID))) = parentBilledAssignmentGUID Then
                    If verifyVal IsNot Nothing AndAlso verifyVal.ToString <> "" Then

                        oldVal = CInt(drBilledAssignment(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Type)))
                    End If

                End If
            Next
            If oldVal = DTO.Table.BilledAssignment.ItemType.NoItem AndAlso newVal = DTO.Table.BilledAssignment.ItemType.Old_Telephone Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' If dtBilledAssignment has rows, it inserts a closed copy of the first row under a new GUID,
    ''' keeping the old name and dated deleted now, and puts the new name on the main row. If it has
    ''' none, it inserts an open row with the new name under the parent. Both inserts run through a
    ''' new DAOHelper, not the handler's transaction.
    ''' </summary>
    Private Sub AdjustBilledAssignmentRecordsForSet(oldAssnName As String, newAssnName As String, parentBilledAssignmentGUID As Guid, p_modelState As ModelState, dtBillAssn As DataTable, dtBilledAssignment As DataTable)

        'code below adjusts the billed assignment of a set based on the name of a parent circuit entered in a set. A circuit is created for each set,
        'but include an association of the set to the circuit.
        Dim helperDao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(helperDao)
        Dim newGuidAssignment As Guid = Guid.NewGuid()

        builder.Reset()
        If dtBilledAssignment.Rows.Count > 0 Then
            Dim rowBillAssn As DataRow = dtBilledAssignment.Rows(0)
            builder.AddRawSQLText("INSERT INTO " & schAssnBill.TableName)
            builder.AddRawSQLText("(" & schAssnBill.Fn(Schema.BilledAssignment.Fields.GUID) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.ParentGUID) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Type) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.SiteGUID) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.Install_Date) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.Delete_Date) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date) & ")")
            builder.AddRawSQLText(" VALUES (")
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.GUID), newGuidAssignment, DbType.Guid)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.ParentGUID), parentBilledAssignmentGUID, DbType.Guid)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), oldAssnName, DbType.String)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Type), rowBillAssn.Item(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Type)), DbType.Byte)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.SiteGUID), rowBillAssn.Item(schAssnBill.Fn(Schema.BilledAssignment.Fields.SiteGUID)), DbType.Guid)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.Install_Date), rowBillAssn.Item(schAssnBill.Fn(Schema.BilledAssignment.Fields.Install_Date)), DbType.DateTime)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.Delete_Date), DateTime.Now, DbType.Date)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date), rowBillAssn.Item(schAssnBill.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date)), DbType.DateTime)
            builder.AddRawSQLText(")")
            Dim cmdInsert2 As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
            ' Zero affected rows throws, so the main row is never renamed without its history row.
            If helperDao.DB.ExecuteNonQuery(cmdInsert2) = 0 Then
                Throw New Exception("No Billed Assignment record inserted.")
            End If
            builder.Reset()
            dtBillAssn.Rows(0)(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)) = newAssnName
        Else
            ' Assigning Nothing to an enum gives its zero value, which is used when the model
            ' state has no ItemType entry.
            Dim billedAssignmentType As DTO.Table.BilledAssignment.ItemType = Nothing
            If p_modelState.HashTable.Contains(Schema.BilledAssignment.Fields.ItemType.ToString) Then
                billedAssignmentType = p_modelState.HashTable(Schema.BilledAssignment.Fields.ItemType.ToString)
            End If
            builder.AddRawSQLText("INSERT INTO " & schAssnBill.TableName)
            builder.AddRawSQLText("(" & schAssnBill.Fn(Schema.BilledAssignment.Fields.GUID) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.ParentGUID) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Type) & ",")
            builder.AddRawSQLText(schAssnBill.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date))
            builder.AddRawSQLText(") VALUES (")
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.GUID), newGuidAssignment, DbType.Guid)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.ParentGUID), parentBilledAssignmentGUID, DbType.Guid)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), newAssnName, DbType.String)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.Item_Type), billedAssignmentType, DbType.Byte)
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schAssnBill.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date), DateTime.Now, DbType.Date)
            builder.AddRawSQLText(")")
            Dim cmdInsert2 As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
            If helperDao.DB.ExecuteNonQuery(cmdInsert2) = 0 Then
                Throw New Exception("No Billed Assignment record inserted.")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns Guid.Empty for delete-only configurations or handlers without an association schema,
    ''' and throws when the record GUID is empty. The name data is read before checking for an
    ''' existing association, so the model state's DataSet must hold it even when nothing is
    ''' created. A billed assignment and its association row are inserted only when none exists;
    ''' otherwise the existing GUID is returned.
    ''' </summary>
    Protected Function DoAddAssignmentRecord_BilledAssignment(recordGUID As Guid, p_modelState As ModelState) As Guid

        If m_settings.UseBilledAssignmentSchemaForDeleteOnly Then Return Guid.Empty

        Dim schAssnAssoc As IClsBilledAssignmentAssociationSchema = Me.m_settings.BilledAssignmentAssocSchema
        If schAssnAssoc Is Nothing Then Return Guid.Empty

        If recordGUID = Nothing Then
            Throw New Exception("The record guid is required when adding a billed assignment record.")
        End If

        Dim primaries As BilledAssignmentParentNameAndGuid = BilledAssignment_GetPrimaryNameFieldValue(p_modelState)

        Dim DAOHelp As New DAOHelper(Nothing, Me.Transaction, Me.m_connection)

        'Get the billed assignment record guid.
        Dim billedAssignmentGUID As Guid = Me.GetBilledAssignmentGUID(recordGUID, Me.m_settings.BilledAssignmentAssocSchema)
        If billedAssignmentGUID = Guid.Empty Then
            billedAssignmentGUID = Me.DoAddAssignmentRecord_BilledAssignment_Update(DAOHelp, primaries, schAssnAssoc, recordGUID, p_modelState)

            'Add the association of the billed assignment to the object record.
            Me.DoAddAssignmentRecord_BilledAssignment_UpdateAssoc(DAOHelp, schAssnAssoc, billedAssignmentGUID, recordGUID)
        End If


        Return billedAssignmentGUID
    End Function

    ''' <summary>
    ''' Finds the billed-assignment name in one of three ways. With a parent association schema and
    ''' a parent field, it uses the name and GUID of the parent record's billed assignment. When the
    ''' name field is the organization name, it looks up the parent billed assignment linked to the
    ''' first row's organization. Otherwise it reads the configured field from the first row of the
    ''' given DataSet.
    ''' </summary>
    Protected Overridable Function BilledAssignment_GetPrimaryNameFieldValue(dsMain As DataSet, p_modelState As ModelState) As BilledAssignmentParentNameAndGuid
        Dim data As New BilledAssignmentParentNameAndGuid
        data.ParentBilledAssignmentGuid = Guid.Empty

        Dim primaryName As String
        Dim fnPrimaryField As String
        Dim schOrg As New OrgData
        Dim OrgPrimaryField As String = schOrg.Fn(OrgData.Fields.Organization_Name)
        Dim OrgGuidField As String = schOrg.Fn(OrgData.Fields.GUID)

        If Me.m_settings.BilledAssignmentParentAssocSchema IsNot Nothing AndAlso m_settings.ParentGuidFieldName <> String.Empty Then
            'This load process is only used if a primary data set is not sent to this method
            If dsMain IsNot Nothing Then
                Dim BAS As New Schema.BilledAssignment
                Dim dtSource As DataTable = dsMain.Tables(0)
                Dim drSource As DataRow = dtSource.Rows(0)

                ' The DirectCast requires a Guid in the parent column; DBNull there throws.
                Dim parentGuid As Guid = DirectCast(drSource(m_settings.ParentGuidFieldName), Guid)
                If dtSource.Columns.Contains(m_settings.BilledAssignmentSiteNameField) Then data.SiteGUID = GuidHelper.ObjectToGuid(drSource(m_settings.BilledAssignmentSiteNameField))

                Dim cmd As System.Data.Common.DbCommand = BilledAssignmentSelectByRelatedGuidCommand(New DAOHelper, parentGuid, Me.m_settings.BilledAssignmentParentAssocSchema, BAS)
                Dim dtResult As DataTable = New DAOHelper().FillDataTable(cmd, BAS.TableName)
                ' dsMain is replaced by the loaded billed-assignment table, so the name and the
                ' fallback site below are read from that row.
                dsMain = New DataSet
                dsMain.Tables.Add(dtResult)

                fnPrimaryField = BAS.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)

                ' Reads the first loaded row directly, so a parent without a billed assignment
                ' throws here, before the validation below.
                data.ParentBilledAssignmentGuid = DirectCast(dsMain.Tables(0).Rows(0).Item(BAS.Fn(Schema.BilledAssignment.Fields.GUID)), Guid)
            Else
                fnPrimaryField = String.Empty

            End If
        ElseIf Me.m_settings.BilledAssignmentPrimaryNameField = OrgPrimaryField Then
            ' GetBASGuidFromOrgGuid returns Guid.Empty when no organization association exists,
            ' which leaves ParentGUID unset on insert.
            data.ParentBilledAssignmentGuid = GetBASGuidFromOrgGuid(GuidHelper.ObjectToGuid(dsMain.Tables(0).Rows(0)(OrgGuidField)))
            fnPrimaryField = Me.m_settings.BilledAssignmentPrimaryNameField
        Else
            fnPrimaryField = Me.m_settings.BilledAssignmentPrimaryNameField

        End If

        ' The checks run in this order: missing DataSet, undefined name field, then empty first
        ' table. A Nothing dsMain in the parent case therefore reports the missing DataSet first.
        If dsMain Is Nothing Then
            Throw New Exception("The primary dataset is not available for creating the related billed assignment record.")
        End If
        If fnPrimaryField = String.Empty Then
            Throw New Exception("The primary name field is undefined for the related billed assignment record.")
        End If
        If dsMain.Tables.Count = 0 OrElse dsMain.Tables(0).Rows.Count = 0 Then
            Throw New Exception("The primary dataset does not contain the data needed for creating the related billed assignment record.")
        End If

        Dim dtMain As DataTable = dsMain.Tables(0)
        Dim drMain As DataRow = dtMain.Rows(0)

        primaryName = drMain(fnPrimaryField).ToString

        ' The site is filled from the main row only when the parent step did not already supply
        ' it.
        If dtMain.Columns.Contains(m_settings.BilledAssignmentSiteNameField) AndAlso data.SiteGUID = Guid.Empty Then data.SiteGUID = GuidHelper.ObjectToGuid(drMain(m_settings.BilledAssignmentSiteNameField))

        data.PrimaryName = primaryName

        Return data
    End Function

    ''' <summary>
    ''' Returns the billed-assignment GUID of the first association row for the organization;
    ''' Nothing becomes Guid.Empty when none matches.
    ''' </summary>
    Private Function GetBASGuidFromOrgGuid(orgGUID As Guid) As Guid
        Dim schBilledAssignmentOrgAssoc As New BilledAssignmentOrgAssoc
        Dim fnBAS_GUID As String = schBilledAssignmentOrgAssoc.Fn(BilledAssignmentOrgAssoc.Fields.BilledAssignmentGUID)
        Dim fnOrgGUID As String = schBilledAssignmentOrgAssoc.Fn(BilledAssignmentOrgAssoc.Fields.OrganizationGUID)

        Dim srchItem As New Search.Item(fnOrgGUID, "=", orgGUID, DbType.Guid)
        Dim dtResult As DataTable = DoSelectWithoutDisplay(schBilledAssignmentOrgAssoc.TableName, srchItem)

        If dtResult.Rows.Count = 0 Then Return Nothing
        Dim basGUID As Guid = GuidHelper.ObjectToGuid(dtResult.Rows(0)(fnBAS_GUID))
        Return basGUID
    End Function
    Protected Function BilledAssignment_GetPrimaryNameFieldValue(p_modelState As ModelState) As BilledAssignmentParentNameAndGuid
        ' Passes the model state's DataSet to the overload above, which reads the first row of its
        ' first table.
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Return BilledAssignment_GetPrimaryNameFieldValue(ds, p_modelState)
    End Function
    ''' <summary>
    ''' Returns only the name, read from the given table and row index. It uses the same parent and
    ''' configured-field rules as the DataSet overload, but without the organization case or site
    ''' handling.
    ''' </summary>
    Protected Overridable Function BilledAssignment_GetPrimaryNameFieldValue(p_modelState As ModelState, tableIndex As Integer, rowIndex As Integer) As String
        Dim primaryName As String
        Dim fnPrimaryField As String
        Dim ds As DataSet
        If Me.m_settings.BilledAssignmentParentAssocSchema IsNot Nothing AndAlso m_settings.ParentGuidFieldName <> String.Empty Then
            ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
            'This load process is only used if a primary data set is not sent to this method
            If ds IsNot Nothing Then
                Dim BAS As New Schema.BilledAssignment
                Dim parentGuid As Guid = DirectCast(ds.Tables(tableIndex).Rows(rowIndex)(m_settings.ParentGuidFieldName), Guid)
                Dim daoHlpr As New DAOHelper
                Dim cmd As System.Data.Common.DbCommand = BilledAssignmentSelectByRelatedGuidCommand(daoHlpr, parentGuid, Me.m_settings.BilledAssignmentParentAssocSchema, BAS)
                Dim dtResult As DataTable = daoHlpr.FillDataTable(cmd, BAS.TableName)
                ds = New DataSet
                ds.Tables.Add(dtResult)
                fnPrimaryField = BAS.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)
            Else
                fnPrimaryField = String.Empty
            End If
        Else
            fnPrimaryField = Me.m_settings.BilledAssignmentPrimaryNameField
            ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        End If

        If ds Is Nothing Then
            Throw New Exception("The primary dataset is not available for creating the related billed assignment record.")
        End If
        If fnPrimaryField = String.Empty Then
            Throw New Exception("The primary name field is undefined for the related billed assignment record.")
        End If
        If ds.Tables.Count = 0 OrElse ds.Tables(tableIndex).Rows.Count = 0 Then
            Throw New Exception("The primary dataset does not contain the data needed for creating the related billed assignment record.")
        End If
        primaryName = ds.Tables(tableIndex).Rows(rowIndex)(fnPrimaryField).ToString

        Return primaryName
    End Function

    ''' <summary>
    ''' FillSchema on SELECT * gives an empty table with the BilledAssignment columns, so the new
    ''' row can be built and inserted through UpdateDataTable.
    ''' </summary>
    Protected Overridable Function DoAddAssignmentRecord_BilledAssignment_Update(daoHelper As DAOHelper, primaryData As BilledAssignmentParentNameAndGuid, schAssoc As IClsBilledAssignmentAssociationSchema, recGuid As Guid, p_modelState As ModelState) As Guid

        Dim schBillAssn As New Schema.BilledAssignment
        'Get the billed assignment record guid.
        Dim BillAssnGUID As Guid

        Dim billedAssignCmdBilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        billedAssignCmdBilder.AddRawSQLText("SELECT * FROM ")
        billedAssignCmdBilder.AddRawSQLText(schBillAssn.TableName)
        Dim cmdSelBillAssn As System.Data.Common.DbCommand = billedAssignCmdBilder.BuildDbCommand(True)
        Dim dt As DataTable = daoHelper.FillSchema(cmdSelBillAssn, schBillAssn.TableName)
        Dim dr As DataRow = dt.NewRow

        ' A Guid stored under "BilledAssignment_GUID" lets a caller fix the new row's GUID in
        ' advance; the DirectCast requires that value to be a Guid.
        If p_modelState.HashTable.Contains("BilledAssignment_GUID") Then
            BillAssnGUID = DirectCast(p_modelState.HashTable("BilledAssignment_GUID"), Guid)
        Else
            BillAssnGUID = Guid.NewGuid
        End If


        If primaryData.ParentBilledAssignmentGuid <> Guid.Empty Then
            dr(schBillAssn.Fn(Schema.BilledAssignment.Fields.ParentGUID)) = primaryData.ParentBilledAssignmentGuid
        End If

        dr(schBillAssn.Fn(Schema.BilledAssignment.Fields.GUID)) = BillAssnGUID

        Dim primaryName As String = primaryData.PrimaryName


        ' Old_Telephone items store the name after the dropdown "NUMBER" mask is applied; other
        ' types store it as given.
        If schAssoc.AssignmentType = DTO.Table.BilledAssignment.ItemType.Old_Telephone Then
            Dim dropdownMask As New Framework.DataMask.MaskDropdown
            primaryName = dropdownMask.ApplyMask(primaryName, dropdownMask.TranslateMask("NUMBER", Nothing, Nothing))
        End If

        dr(schBillAssn.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)) = primaryName
        dr(schBillAssn.Fn(Schema.BilledAssignment.Fields.Item_Type)) = schAssoc.AssignmentType
        If primaryData.SiteGUID <> Guid.Empty Then dr(schBillAssn.Fn(Schema.BilledAssignment.Fields.SiteGUID)) = primaryData.SiteGUID
        ' Install_Date and Last_Billed_Date share one timestamp, so a new billed assignment starts
        ' with both dates equal.
        Dim nowTime As DateTime? = DateTime.Now
        dr(schBillAssn.Fn(Schema.BilledAssignment.Fields.Install_Date)) = nowTime
        dr(schBillAssn.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date)) = nowTime
        dt.Rows.Add(dr)

        daoHelper.UpdateDataTable(dt, cmdSelBillAssn)

        Return BillAssnGUID
    End Function

    ''' <summary>
    ''' Inserts one association row linking the record to the billed assignment, using the column
    ''' names from the association schema.
    ''' </summary>
    Protected Sub DoAddAssignmentRecord_BilledAssignment_UpdateAssoc(daoHelper As DAOHelper, schAssoc As IClsBilledAssignmentAssociationSchema, billedAssnGuid As Guid, recordGUID As Guid)

        'Add the association of the billed assignment to the record.
        Dim billedAssignCmdBilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        billedAssignCmdBilder.AddRawSQLText("SELECT * FROM ")
        billedAssignCmdBilder.AddRawSQLText(schAssoc.TableName)
        Dim cmdSelBillAssignAssoc As System.Data.Common.DbCommand = billedAssignCmdBilder.BuildDbCommand(True)
        Dim dt As DataTable = daoHelper.FillSchema(cmdSelBillAssignAssoc, schAssoc.TableName)

        Dim dr As DataRow = dt.NewRow
        dr(schAssoc.BilledAssignmentGUIDFieldName) = billedAssnGuid
        dr(schAssoc.RecordGuidFieldName) = recordGUID

        dt.Rows.Add(dr)

        daoHelper.UpdateDataTable(dt, cmdSelBillAssignAssoc)

    End Sub

    ''' <summary>
    ''' Builds the count command and runs it once; callers checking many GUIDs can build the command
    ''' once with RecordInUseCommand and reuse the next overload.
    ''' </summary>
    Public Overloads Function RecordInUse(daoHelper As DAOHelper, recordGuid As Guid, parentTableName As String, searchFieldInParentTable As String) As Boolean

        Dim cmdRecInUse As System.Data.Common.DbCommand = RecordInUseCommand(daoHelper, parentTableName, searchFieldInParentTable)
        Return RecordInUse(daoHelper, cmdRecInUse, recordGuid)
    End Function

    Public Overloads Function RecordInUse(daoHelper As DAOHelper, dcCountInUse As System.Data.Common.DbCommand, recordGuid As Guid) As Boolean

        ' Overwrites the first parameter, which RecordInUseCommand creates with Guid.Empty as a
        ' placeholder. Example: one command built for a table and field can test GUID A, then GUID
        ' B.
        dcCountInUse.Parameters(0).Value = recordGuid
        Dim recordCount As Integer = daoHelper.DB.ExecuteScalar(dcCountInUse)
        Return recordCount > 0

    End Function

    ''' <summary>
    ''' COUNT over the searched field with a single parameterised equality; the parameter value is
    ''' replaced before each run.
    ''' </summary>
    Public Overloads Function RecordInUseCommand(daoHelper As DAOHelper, parentTableName As String, searchFieldInParentTable As String) As System.Data.Common.DbCommand
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("SELECT COUNT(")
        builder.AddRawSQLText(searchFieldInParentTable)
        builder.AddRawSQLText(") FROM ")
        builder.AddRawSQLText(parentTableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(searchFieldInParentTable, "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)

    End Function


    ''' <summary>
    ''' Counts all rows matching the caller's search group and returns True when at least one
    ''' exists.
    ''' </summary>
    Public Overloads Function RecordInUse(daoHelper As DAOHelper, parentTableName As String, customSearch As Unique.Utilities.Search.Group) As Boolean

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("SELECT COUNT(")
        builder.AddRawSQLText("*")
        builder.AddRawSQLText(") FROM ")
        builder.AddRawSQLText(parentTableName)
        builder.AddWhereClauseFromSearchGroup(customSearch, True)

        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        Dim RecordCount As Integer = daoHelper.DB.ExecuteScalar(cmd)
        Return RecordCount > 0

    End Function

    ''' <summary>
    ''' Wraps the GUID in a single equality item. The column defaults to "GUID", so only association
    ''' lookups pass another field.
    ''' </summary>
    Function ExecuteScalarByRecord(daoHelper As DAOHelper, tableName As String, returnFieldName As String, recordGuid As Guid, Optional guidFieldName As String = "GUID", Optional useExistingTransaction As Boolean = False) As Object

        Dim item As New Unique.Utilities.Search.Item(guidFieldName, "=", recordGuid, System.Data.DbType.Guid)
        Return ExecuteScalarBySearch(daoHelper, tableName, returnFieldName, item, useExistingTransaction)

    End Function

    ''' <summary>
    ''' Creates a DAOHelper for the call and disposes it afterwards.
    ''' </summary>
    Public Function ExecuteScalarByRecord(tableName As String, returnFieldName As String, recordGuid As Guid, Optional guidFieldName As String = "GUID", Optional useExistingTransaction As Boolean = False) As Object
        Using helper As New DAOHelper
            Return ExecuteScalarByRecord(helper, tableName, returnFieldName, recordGuid, guidFieldName, useExistingTransaction)
        End Using
    End Function

    ''' <summary>
    ''' SELECT TOP 1 without ORDER BY, so when several rows match, which row's value comes back is
    ''' not fixed. returnFieldName is inserted as raw text, so it can be an expression; LockRecord
    ''' uses this to build User_Info. The shared connection is used only when the flag is set and
    ''' both the connection and the transaction exist.
    ''' </summary>
    Function ExecuteScalarBySearch(daoHelper As DAOHelper, tableName As String, returnFieldName As String, item As Unique.Utilities.Search.Item, Optional useExistingTransaction As Boolean = False) As Object

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("SELECT TOP 1 ")
        builder.AddRawSQLText(returnFieldName)
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(tableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(item)

        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        If useExistingTransaction AndAlso Connection IsNot Nothing AndAlso Transaction IsNot Nothing Then
            cmd.Connection = Connection
            cmd.Transaction = Transaction
            Return cmd.ExecuteScalar()
        Else
            Return daoHelper.DB.ExecuteScalar(cmd)
        End If
    End Function

    ''' <summary>
    ''' Unlike the item overload, this one adds no TOP, can add NOLOCK, and adds a WHERE clause only
    ''' when the group has items. ExecuteScalar returns the first column of the first row.
    ''' </summary>
    Function ExecuteScalarBySearch(daoHelper As DAOHelper, tableName As String, returnFieldName As String, group As Unique.Utilities.Search.Group, Optional useExistingTransaction As Boolean = False, Optional noLock As Boolean = False) As Object

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(returnFieldName)
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(tableName)
        If noLock Then builder.AddNoLock()
        If group.HasItems Then builder.AddWhereClauseFromSearchGroup(group, True)

        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        If useExistingTransaction AndAlso Connection IsNot Nothing AndAlso Transaction IsNot Nothing Then
            cmd.Connection = Connection
            cmd.Transaction = Transaction
            Return cmd.ExecuteScalar()
        Else
            Return daoHelper.DB.ExecuteScalar(cmd)
        End If
    End Function

    ''' <summary>
    ''' The first row's "GUID" must be a Guid; an empty table or a DBNull value throws.
    ''' </summary>
    Function GetFirstGuidFromModelStateDataset(p_modelState As ModelState) As Guid
        Dim ds = Me.GetDatasetFromModelstate(p_modelState)
        Dim recordGuid As Guid = DirectCast(ds.Tables(0).Rows(0)("GUID"), Guid)
        Return recordGuid
    End Function

    Function GetDatasetFromModelstate(p_modelState As ModelState) As DataSet
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        Return ds

    End Function

    ''' <summary>
    ''' Returns the record-GUID column of every association row linked to any of the user's
    ''' profiles, combined with OR.
    ''' </summary>
    Public Overloads Function ReturnRecordsAccessibleByPermissions(schProfileAssoc As IClsProfileAssociationSchema, userPrivs As Privileges) As DataSet

        Using helper As New DAOHelper
            Dim builder As New DAOHelper.DAOCommandBuilder(helper)
            builder.AddRawSQLText("SELECT " & schProfileAssoc.RecordGuidFieldName & " FROM ")
            builder.AddRawSQLText(schProfileAssoc.TableName)

            Dim searchGroup As New Unique.Utilities.Search.Group(Search.SearchOperator.[OR])
            For Each privs As Framework.Security.Model.ProfilePrivileges In userPrivs.ProfileList
                searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schProfileAssoc.ProfileGuidFieldName, "=", privs.ProfileGUID, DbType.Guid))
            Next
            builder.AddWhereClauseFromSearchGroup(searchGroup, True)
            Dim ds As DataSet = helper.DB.ExecuteDataSet(builder.BuildDbCommand(True))
            Return ds
        End Using

    End Function

    ''' <summary>
    ''' Loads the data available to a given user based on the profiles assigned to the user, and then creates a search group containing the available records.
    ''' </summary>
    ''' <param name="userPrivs">Security information for the current user</param>
    ''' <param name="schProfileAssoc">The schema classes for the profile association object.</param>
    ''' <param name="addEmptyGuidIfNoSearchItems">A flag indicating whether to force a search against the empty guid if no other records are part of the group.</param>
    ''' <returns>A Unique.Utilities.Search.Group containing all the profile association guids.</returns>
    ''' <remarks>Guids for each record are found using the record guid field values from the profile association object.  Passing the appropriate guid field name as the field to search in the group allows the new search group to be appended to the primary search group for a list action</remarks>
    Public Function ReturnRecordsAccessibleByPermissions_CreateSearchGroup(userPrivs As Privileges, schProfileAssoc As IClsProfileAssociationSchema, fieldNameToSearch As String, addEmptyGuidIfNoSearchItems As Boolean) As Unique.Utilities.Search.Group
        ' Turns the accessible record GUIDs into an OR group on fieldNameToSearch.
        ' addEmptyGuidIfNoSearchItems makes a user with no profiles match nothing rather than
        ' leaving the group empty.
        Dim ds As DataSet = ReturnRecordsAccessibleByPermissions(schProfileAssoc, userPrivs)
        Return CreateSearchGroupFromDataTableColumnValues(ds.Tables(0), schProfileAssoc.RecordGuidFieldName, fieldNameToSearch, addEmptyGuidIfNoSearchItems)
    End Function

    ''' <summary>
    ''' Loads the data available to a given user based on the assigned sites, and then creates a search group containing the available records.
    ''' </summary>
    ''' <param name="userPrivs">Security information for the current user</param>
    ''' <param name="fieldNameToSearch">The field name to use in the search group.</param>
    ''' <returns>A Unique.Utilities.Search.Group containing all the profile association guids.</returns>
    ''' <remarks>Guids for each record are found using the record guid field values from the profile association object.  Passing the appropriate guid field name as the field to search in the group allows the new search group to be appended to the primary search group for a list action</remarks>
    Public Function ReturnRecordsAccessibleBySite_CreateSearchGroup(userPrivs As Privileges, fieldNameToSearch As String) As Unique.Utilities.Search.Group
        ' The set is never empty: a user without sites gets Guid.Empty, so the OR group matches no
        ' real site.
        Dim siteGuidHash As HashSet(Of Guid) = ReturnRecordsAccessibleBySite_CreateHashSet(userPrivs.UserGUID) 'now the site limited code is returning the siteguid instead of the UserSiteAssociation guid.
        Dim searchGrp As New Unique.Utilities.Search.Group(Search.SearchOperator.[OR])

        For Each siteGuid As Guid In siteGuidHash
            searchGrp.AddItemToSearch(New Unique.Utilities.Search.Item(fieldNameToSearch, "=", siteGuid, DbType.Guid))
        Next

        Return searchGrp
    End Function

    ''' <summary>
    ''' Duplicate site rows collapse in the HashSet, which gets Guid.Empty when the user has no site
    ''' associations.
    ''' </summary>
    Public Function ReturnRecordsAccessibleBySite_CreateHashSet(userGuid As Guid) As HashSet(Of Guid)
        Dim schUsrSiteAssoc As New UserSiteAssociation

        Dim daoMngr As IDAOManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder As ICommandBuilder = daoMngr.CreateCommandBuilder()
        cmdBuilder.AddSelectClause()
        cmdBuilder.AddRawSQLText(schUsrSiteAssoc.Fn(UserSiteAssociation.Fields.SiteGUID))
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText(schUsrSiteAssoc.TableName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(schUsrSiteAssoc.Fn(UserSiteAssociation.Fields.UserGUID), "=", userGuid, DbType.Guid)

        Dim ret As New HashSet(Of Guid)
        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand()
            Using reader As System.Data.Common.DbDataReader = daoMngr.ExecutionManager.ExecuteReader(cmd)
                While reader.Read
                    ret.Add(reader.GetGuid(0))
                End While
            End Using
        End Using

        If Not ret.Any Then ret.Add(Guid.Empty)

        Return ret
    End Function

    ''' <summary>
    ''' Maps each site GUID to itself for keyed lookups; it holds Guid.Empty when the user has no
    ''' sites.
    ''' </summary>
    Public Function ReturnRecordsAccessibleBySite_CreateDictionary(userGuid As Guid) As Dictionary(Of Guid, Guid)
        Dim siteGuidHash As HashSet(Of Guid) = ReturnRecordsAccessibleBySite_CreateHashSet(userGuid) 'now the site limited code is returning the siteguid instead of the UserSiteAssociation guid.
        Dim ret As New Dictionary(Of Guid, Guid)

        For Each siteGuid As Guid In siteGuidHash
            ret.Add(siteGuid, siteGuid)
        Next

        Return ret

    End Function


    ''' <summary>
    ''' A qualified field such as "SetMain.SiteGUID" is split at the first dot into the prefix
    ''' "SetMain" and the field "SiteGUID", and the prefix is passed to each item. Every row adds
    ''' one OR item, so an empty table gives an empty group unless the empty-GUID option applies.
    ''' </summary>
    Public Function CreateSearchGroupFromDataTableColumnValues(dt As DataTable, columnNameInTable As String, fieldNameToSearch As String, addEmptyGuidIfNoSearchItems As Boolean) As Unique.Utilities.Search.Group
        Dim col As DataColumn = dt.Columns(columnNameInTable)
        Dim searchGrp As New Unique.Utilities.Search.Group(Search.SearchOperator.[OR])
        Dim strPreSearchFieldText As String = String.Empty
        Dim nInstr As Integer = InStr(fieldNameToSearch, ".")
        If nInstr > 0 Then
            strPreSearchFieldText = Left(fieldNameToSearch, nInstr - 1)
            fieldNameToSearch = Mid(fieldNameToSearch, nInstr + 1)
        End If
        For Each dr As DataRow In dt.Rows
            searchGrp.AddItemToSearch(New Unique.Utilities.Search.Item(fieldNameToSearch, "=", dr(col), DbType.Guid, strPreSearchFieldText))
        Next

        If addEmptyGuidIfNoSearchItems Then
            'Check for an empty group, if there are no profiles assigned to the user
            'Add a fake profile guid to the empty search group so the user will find
            'no acceptable records.
            If searchGrp.Items.Count = 0 Then
                searchGrp.AddItemToSearch(New Unique.Utilities.Search.Item(fieldNameToSearch, "=", Guid.Empty, DbType.Guid, strPreSearchFieldText))
            End If
        End If

        Return searchGrp
    End Function

    ''' <summary>
    ''' Example: a table "Site" with columns Code and Name gives "SELECT Code,Name FROM Site".
    ''' </summary>
    Public Function CreateSelectFromClauseFromDataTable(dt As DataTable) As String

        Dim strSQL As New StringBuilder
        Dim blnHasColumns As Boolean = False
        strSQL.Append("SELECT ")
        For Each col As DataColumn In dt.Columns
            If blnHasColumns = True Then strSQL.Append(",")
            strSQL.Append(col.ColumnName)
            blnHasColumns = True
        Next

        strSQL.Append(" FROM ")
        strSQL.Append(dt.TableName)
        Return strSQL.ToString

    End Function

    Public Sub AddWarningToModelState(p_modelState As ModelState, warningText As String)

        Common.Helpers.Utility.ModelHelper.AddWarningToModelState(p_modelState, warningText)

    End Sub

    ''' <summary>
    ''' Default indexed property, so handler(modelState) returns the model state's warning count.
    ''' </summary>
    Default Public ReadOnly Property WarningCount(p_modelState As ModelState) As Integer
        Get
            Return Common.Helpers.Utility.ModelHelper.WarningCount(p_modelState)
        End Get
    End Property

    ''' <summary>
    ''' Resolves the association schema from its table name, then looks up the billed-assignment
    ''' GUID.
    ''' </summary>
    Protected Function GetBilledAssignmentGUID(relatedGUID As Guid, associationTableName As String) As Guid
        Dim schAssoc As IClsBilledAssignmentAssociationSchema = Me.ReturnBilledAssignmentAssociationSchemaObject(associationTableName)
        Return GetBilledAssignmentGUID(relatedGUID, schAssoc)

    End Function
    ''' <summary>
    ''' Nothing from the lookup maps to Guid.Empty, which callers such as
    ''' DoSelect_AddAssignmentPropertiesToModelState_BilledAssignment treat as "no billed assignment
    ''' yet".
    ''' </summary>
    Protected Function GetBilledAssignmentGUID(relatedGUID As Guid, schAssoc As IClsBilledAssignmentAssociationSchema) As Guid

        'Get the billed assignment record guid.
        Dim billedAssignmentGuidObj As Object = Me.ExecuteScalarByRecord(schAssoc.TableName, schAssoc.BilledAssignmentGUIDFieldName, relatedGUID, schAssoc.RecordGuidFieldName)
        If billedAssignmentGuidObj Is Nothing Then
            Return Guid.Empty
        Else
            Return CType(billedAssignmentGuidObj, Guid)
        End If
    End Function

    ''' <summary>
    ''' Both an unknown table name and a definition that is not a billed-assignment association
    ''' surface as the same exception naming the table.
    ''' </summary>
    Protected Function ReturnBilledAssignmentAssociationSchemaObject(associationTableName As String) As IClsBilledAssignmentAssociationSchema
        Try
            Dim schAssoc As IClsDataDefinition = Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(associationTableName)
            Return DirectCast(schAssoc, IClsBilledAssignmentAssociationSchema)
        Catch ex As Exception
            Throw New Exception("The definition for the table, " & associationTableName & ", does not exist, or that table does not implement the billed assignment association schema interface")
        End Try
    End Function


    'Make this property visible to the inheriting class only
    Protected Friend Property Transaction() As System.Data.Common.DbTransaction
        Get
            Return m_transaction
        End Get
        Set(Value As System.Data.Common.DbTransaction)
            m_transaction = Value
        End Set
    End Property

    'Make this property visible to the inheriting class only
    Protected Friend Property Connection() As System.Data.Common.DbConnection
        Get
            Return m_connection
        End Get
        Set(Value As System.Data.Common.DbConnection)
            m_connection = Value
        End Set
    End Property

    ''' <summary>
    ''' A missing column is ignored, so callers can set captions on tables whose columns vary.
    ''' </summary>
    Friend Sub SetColumnCaptionIfColumnExists(dt As DataTable, columnName As String, newCaption As String)
        If dt.Columns.Contains(columnName) = False Then Exit Sub
        dt.Columns(columnName).Caption = newCaption
    End Sub

    ''' <summary>
    ''' Wraps one criterion in a group; the other overload builds the DELETE.
    ''' </summary>
    Friend Function DeleteRecordsMatchingSearch(tableName As String, deleteCriteria As Unique.Utilities.Search.Item, helper As DAOHelper) As Integer
        Dim searchGroup As New Unique.Utilities.Search.Group
        searchGroup.AddItemToSearch(deleteCriteria)

        Return DeleteRecordsMatchingSearch(tableName, searchGroup, helper)
    End Function

    ''' <summary>
    ''' Returns the affected row count and runs through the helper's own database object, not the
    ''' handler's transaction.
    ''' </summary>
    Friend Function DeleteRecordsMatchingSearch(tableName As String, deleteCriteria As Unique.Utilities.Search.Group, helper As DAOHelper) As Integer
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        builder.AddRawSQLText("DELETE FROM ")
        builder.AddRawSQLText(tableName)
        builder.AddWhereClauseFromSearchGroup(deleteCriteria)

        Return helper.DB.ExecuteNonQuery(builder.BuildDbCommand)
    End Function

    ''' <summary>
    ''' Fills DBNull values in the "DataVALUE" column with the replacement, "(none)" by default;
    ''' other values are left as they are.
    ''' </summary>
    Friend Sub FillMissingDataValueField(dtDropdown As DataTable, Optional replacementValue As String = "(none)")
        Const colData As String = "DataVALUE"
        Dim columnDataForRecord As DataColumn = dtDropdown.Columns(colData)

        For Each dr As DataRow In dtDropdown.Rows
            If dr.Item(columnDataForRecord) IsNot DBNull.Value Then Continue For
            dr(columnDataForRecord) = replacementValue
        Next
    End Sub

    ''' <summary>
    ''' False when the "TestOnly" key is absent; otherwise the stored value is converted with CBool.
    ''' </summary>
    Friend Function TestOnly(p_modelState As ModelState) As Boolean
        If p_modelState.HashTable.Contains("TestOnly") = False Then Return False
        Return CBool(p_modelState.HashTable("TestOnly"))
    End Function

    ''' <summary>
    ''' Filters on parentGuidField equal to the model state's "GUID". The result is appended to the
    ''' model state's DataSet under tableName, so that DataSet must exist and must not already hold
    ''' a table of that name.
    ''' </summary>
    Friend Overloads Sub DoSelectWithoutDisplay(p_modelStateWithDs As ModelState, tableName As String, parentGuidField As String, Optional fillSchema As Boolean = True, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False)

        Using helper As New DAOHelper
            Dim cmd As System.Data.Common.DbCommand = Me.BuildCommandWithoutDisplay(p_modelStateWithDs, helper, tableName, parentGuidField, orderByClause, topCount, fieldList, groupByClause, noLock)
            Dim dt As DataTable = helper.FillDataTable(cmd, tableName, fillSchema)
            Dim ds As DataSet = DirectCast(p_modelStateWithDs.HashTable("DataSet"), DataSet)
            ds.Tables.Add(dt)
        End Using

    End Sub

    ''' <summary>
    ''' Uses the schema's table-or-view name as both the query source and the added table's name.
    ''' </summary>
    Friend Overloads Sub DoSelectWithoutDisplay(p_modelStateWithDs As ModelState, schTable As IClsDataDefinition, parentGuidField As String, Optional fillSchema As Boolean = True, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False)
        DoSelectWithoutDisplay(p_modelStateWithDs, schTable.TableOrViewName, parentGuidField, fillSchema, orderByClause, topCount, fieldList, groupByClause, noLock)
    End Sub

    ''' <summary>
    ''' Loads the whole table, with no WHERE clause, into the model state's DataSet.
    ''' </summary>
    Friend Overloads Sub DoSelectWithoutDisplay(p_modelStateWithDs As ModelState, tableName As String, Optional fillSchema As Boolean = True, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False)
        Using helper As New DAOHelper
            Dim cmd As System.Data.Common.DbCommand = Me.BuildCommandWithoutDisplay(helper, tableName, orderByClause, topCount, fieldList, groupByClause, noLock)
            Dim dt As DataTable = helper.FillDataTable(cmd, tableName, fillSchema)
            Dim ds As DataSet = DirectCast(p_modelStateWithDs.HashTable("DataSet"), DataSet)
            ds.Tables.Add(dt)
        End Using
    End Sub

    Friend Overloads Sub DoSelectWithoutDisplay(p_modelStateWithDs As ModelState, tableName As String, searchItem As Unique.Utilities.Search.Item, Optional fillSchema As Boolean = True, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False)

        ' Builds a one-item group through the command overloads and adds the result to the model
        ' state's DataSet.
        Dim dt As DataTable = DoSelectWithoutDisplay(tableName, searchItem, fillSchema, orderByClause, topCount, fieldList, groupByClause, noLock)
        Dim ds As DataSet = DirectCast(p_modelStateWithDs.HashTable("DataSet"), DataSet)
        ds.Tables.Add(dt)
    End Sub

    ''' <summary>
    ''' Returns the filled table instead of adding it to a DataSet; the locking and
    ''' billed-assignment helpers use this form.
    ''' </summary>
    Friend Overloads Function DoSelectWithoutDisplay(tableName As String, searchItem As Unique.Utilities.Search.Item, Optional fillSchema As Boolean = True, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False) As DataTable
        Using helper As New DAOHelper
            Dim cmd As System.Data.Common.DbCommand = Me.BuildCommandWithoutDisplay(helper, tableName, searchItem, orderByClause, topCount, fieldList, groupByClause, noLock)
            Dim dt As DataTable = helper.FillDataTable(cmd, tableName, fillSchema)

            Return dt
        End Using
    End Function

    Friend Overloads Sub DoSelectWithoutDisplay(p_modelStateWithDs As ModelState, tableName As String, searchGroup As Unique.Utilities.Search.Group, Optional fillSchema As Boolean = True, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False)
        ' noLock is passed by name because the overload called here has RemoveConstraint before
        ' noLock; passing it by position would set RemoveConstraint instead.
        Dim dt As DataTable = DoSelectWithoutDisplay(tableName, searchGroup, fillSchema, orderByClause, topCount, fieldList, groupByClause, noLock:=noLock)
        Dim ds As DataSet = DirectCast(p_modelStateWithDs.HashTable("DataSet"), DataSet)
        ds.Tables.Add(dt)
    End Sub

    ''' <summary>
    ''' RemoveConstraint is passed to FillDataTable; this is the only select overload that exposes
    ''' it.
    ''' </summary>
    Friend Overloads Function DoSelectWithoutDisplay(tableName As String, searchGroup As Unique.Utilities.Search.Group, Optional fillSchema As Boolean = True, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional RemoveConstraint As Boolean = False, Optional noLock As Boolean = False) As DataTable
        Using helper As New DAOHelper
            Dim cmd As System.Data.Common.DbCommand = Me.BuildCommandWithoutDisplay(helper, tableName, searchGroup, orderByClause, topCount, fieldList, groupByClause, noLock)
            Dim dt As DataTable = helper.FillDataTable(cmd, tableName, fillSchema, RemoveConstraint)

            Return dt
        End Using
    End Function

    Friend Overloads Function DoSelectWithoutDisplay(tableName As String, Optional fillSchema As Boolean = True, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False) As DataTable
        Using helper As New DAOHelper
            Dim cmd As System.Data.Common.DbCommand = Me.BuildCommandWithoutDisplay(helper, tableName, orderByClause, topCount, fieldList, groupByClause, noLock)
            Dim dt As DataTable = helper.FillDataTable(cmd, tableName, fillSchema)

            Return dt
        End Using
    End Function

    ''' <summary>
    ''' Builds a parentGuidField = "GUID" filter from the model state and delegates to the item
    ''' overload.
    ''' </summary>
    Friend Overloads Function BuildCommandWithoutDisplay(p_modelStateWithGuid As ModelState, helper As DAOHelper, tableName As String, parentGuidField As String, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False) As System.Data.Common.DbCommand

        Dim sourceGuid As Guid = GuidHelper.ObjectToGuid(p_modelStateWithGuid.HashTable("GUID"))

        Dim searchItem As New Unique.Utilities.Search.Item(parentGuidField, "=", sourceGuid, DbType.Guid)

        Return Me.BuildCommandWithoutDisplay(helper, tableName, searchItem, orderByClause, topCount, fieldList, groupByClause, noLock)
    End Function

    Friend Overloads Function BuildCommandWithoutDisplay(helper As DAOHelper, tableName As String, searchItem As Unique.Utilities.Search.Item, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False) As System.Data.Common.DbCommand

        Dim searchGroup As New Unique.Utilities.Search.Group

        searchGroup.AddItemToSearch(searchItem)

        Return Me.BuildCommandWithoutDisplay(helper, tableName, searchGroup, orderByClause, topCount, fieldList, groupByClause, noLock)

    End Function

    ''' <summary>
    ''' Produces "SELECT [TOP n] fields FROM table [NOLOCK] WHERE …" and appends the order and group
    ''' clauses as raw text, each after one space, so they must carry their own keywords. Example:
    ''' topCount 5 with table "Site" gives "SELECT TOP 5 * FROM Site".
    ''' </summary>
    Friend Overloads Function BuildCommandWithoutDisplay(helper As DAOHelper, tableName As String, searchGroup As Unique.Utilities.Search.Group, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False) As System.Data.Common.DbCommand

        Dim builder As New DAOHelper.DAOCommandBuilder(helper)

        builder.AddRawSQLText("SELECT")
        If topCount > 0 Then
            builder.AddRawSQLText(" TOP ")
            builder.AddRawSQLText(topCount)
        End If
        builder.AddRawSQLText(" ")
        builder.AddRawSQLText(fieldList)
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(tableName)
        If noLock Then builder.AddNoLock()

        builder.AddWhereClauseFromSearchGroup(searchGroup)

        If orderByClause <> String.Empty Then
            builder.AddRawSQLText(" ")
            builder.AddRawSQLText(orderByClause)
        End If

        If groupByClause <> String.Empty Then
            builder.AddRawSQLText(" ")
            builder.AddRawSQLText(groupByClause)
        End If

        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand()

        'Why run so quick?  Give more time for very slow databases.
        cmd.CommandTimeout = DisplayBuilder.CommandTimeout

        Return cmd
    End Function

    ''' <summary>
    ''' Same shape without a WHERE clause; DoUpdateWithoutDisplay uses it as the adapter's select
    ''' command.
    ''' </summary>
    Friend Overloads Function BuildCommandWithoutDisplay(helper As DAOHelper, tableName As String, Optional orderByClause As String = Nothing, Optional topCount As Integer = 0, Optional fieldList As String = "*", Optional groupByClause As String = Nothing, Optional noLock As Boolean = False) As System.Data.Common.DbCommand

        Dim builder As New DAOHelper.DAOCommandBuilder(helper)

        builder.AddRawSQLText("SELECT")
        If topCount > 0 Then
            builder.AddRawSQLText(" TOP ")
            builder.AddRawSQLText(topCount)
        End If
        builder.AddRawSQLText(" ")
        builder.AddRawSQLText(fieldList)
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(tableName)
        If noLock Then builder.AddNoLock()

        If orderByClause <> String.Empty Then
            builder.AddRawSQLText(" ")
            builder.AddRawSQLText(orderByClause)
        End If

        If groupByClause <> String.Empty Then
            builder.AddRawSQLText(" ")
            builder.AddRawSQLText(groupByClause)
        End If

        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand()

        'Why run so quick?  Give more time for very slow databases.
        cmd.CommandTimeout = DisplayBuilder.CommandTimeout

        Return cmd
    End Function

    ''' <summary>
    ''' A missing table returns 0 when skipIfMissingTable is True; otherwise the table is looked up
    ''' and updated anyway.
    ''' </summary>
    Friend Overloads Function DoUpdateWithoutDisplay(p_modelStateWithDataset As ModelState, tableName As String, skipIfMissingTable As Boolean, Optional dbTrans As System.Data.Common.DbTransaction = Nothing) As Integer
        Dim ds As DataSet = DirectCast(p_modelStateWithDataset.HashTable("DataSet"), DataSet)
        If ds.Tables.Contains(tableName) = False Then
            If skipIfMissingTable = True Then Return 0
        End If
        Dim dt As DataTable = ds.Tables(tableName)

        Return DoUpdateWithoutDisplay(dt, dbTrans)
    End Function

    ''' <summary>
    ''' The command is SELECT * FROM the table's name, which UpdateDataTable uses for the update.
    ''' The table name must therefore be the database table name. A given transaction also supplies
    ''' the connection.
    ''' </summary>
    Friend Overloads Function DoUpdateWithoutDisplay(dtUpdate As DataTable, Optional dbTrans As System.Data.Common.DbTransaction = Nothing) As Integer
        Using daoHlpr As New DAOHelper
            Dim cmd As System.Data.Common.DbCommand = Me.BuildCommandWithoutDisplay(daoHlpr, dtUpdate.TableName)
            If dbTrans IsNot Nothing Then
                cmd.Connection = dbTrans.Connection
                cmd.Transaction = dbTrans
            End If
            Return daoHlpr.UpdateDataTable(dtUpdate, cmd)

        End Using
    End Function

    ''' <summary>
    ''' Updates only the first table of the model state's DataSet.
    ''' </summary>
    Friend Overloads Function DoUpdateWithoutDisplay(p_modelStateWithDataset As ModelState, Optional dbTrans As System.Data.Common.DbTransaction = Nothing) As Integer
        Dim ds As DataSet = DirectCast(p_modelStateWithDataset.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)

        Return DoUpdateWithoutDisplay(dt, dbTrans)

    End Function

    Public Sub LogToServiceExceptionLog(ServeEx As Exception, ErrorCausedByMethod As String)

        ' Logs against a temporary ModelState with an empty action key, which is disposed once the
        ' log call returns.
        Using modState As New ModelState(String.Empty)
            Dim exLog As New Log.ExceptionLogHelper
            exLog.LogException(modState, ServeEx, ErrorCausedByMethod)
        End Using

    End Sub

    Public Sub LogToServiceExceptionLog(actionKey As String, exServer As Exception, ErrorCausedByMethod As String)
        ' The temporary ModelState carries the action key into the log entry.
        Using modState As New ModelState(actionKey)
            LogToServiceExceptionLog(modState, exServer, ErrorCausedByMethod)
        End Using
    End Sub

    Public Sub LogToServiceExceptionLog(p_ModelState As ModelState, exServer As Exception, ErrorCausedByMethod As String)
        Dim exLog As New Log.ExceptionLogHelper
        exLog.LogException(p_ModelState, exServer, ErrorCausedByMethod)
    End Sub

    Public Sub LogToServiceExceptionLog(ServeEx As Exception, ErrorCausedByMethod As String, ServiceGUID As Guid)

        ' Same as the first overload, but the entry also records the service GUID.
        Using modState As New ModelState(String.Empty)
            LogToServiceExceptionLog(modState, ServeEx, ErrorCausedByMethod, ServiceGUID)
        End Using

    End Sub

    Public Sub LogToServiceExceptionLog(p_ModelState As ModelState, ServeEx As Exception, ErrorCausedByMethod As String, ServiceGUID As Guid)

        Dim exLog As New Log.ExceptionLogHelper
        exLog.LogException(p_ModelState, ServeEx, ErrorCausedByMethod, ServiceGUID)

    End Sub

    ''' <summary>
    ''' When the process must start in LORVEBEX, the method creates its startup data and runs a
    ''' DeepCopy of the model state asynchronously under the sync action key. The callback completes
    ''' the process. Otherwise the service is managed directly.
    ''' </summary>
    Friend Sub ManageCESProcessBase(p_modelState As ModelState, processKey As String, syncWindowsServiceActionKey As String)
        Dim managePendingWindowsServiceProcess As New CESServiceManager.StartAndMonitorCESProcess(processKey, p_modelState)

        If managePendingWindowsServiceProcess.NeedToStartProcessInLORVEBEX Then

            managePendingWindowsServiceProcess.CreateFakeStartupData()

            Dim modstate As ModelState = p_modelState.DeepCopy

            modstate.ActionKey = syncWindowsServiceActionKey
            DAOEntry.ProcessRequestAsync(modstate, Me.m_UserPrivs, AddressOf ManageCESProcess_CompleteInLORVEBEX)
        Else
            managePendingWindowsServiceProcess.ManageService()
        End If
    End Sub

    Private Shared Sub ManageCESProcess_CompleteInLORVEBEX(sender As Object, args As DAOEntry.ProcessEventArgs)
        CESServiceManager.StandardActions.CompleteLORVEBEXProcess(args.Model)
    End Sub

    ''' <summary>
    ''' Saving runs before loading, so a search just saved appears in the lists loaded in the same
    ''' request.
    ''' </summary>
    Protected Friend Sub ManageSavedSearches(p_modelState As ModelState)
        'Only manage search if flag is not set in modelstate coming from coreadapter
        If p_modelState.HashTable.Contains("SavedSearch_NotManaged") Then Exit Sub

        If p_modelState.HashTable.Contains("SearchController_SearchText") Then ManageSavedSearches_SaveSearch(p_modelState)

        If p_modelState.HashTable.Contains("SavedSearch_Load") Then ManageSavedSearches_LoadSearch(p_modelState)
    End Sub

    ''' <summary>
    ''' Fills four lists under their own keys: my recent, my saved, others' recent and others'
    ''' saved, up to ten rows each.
    ''' </summary>
    Private Sub ManageSavedSearches_LoadSearch(p_modelState As ModelState)
        Dim daoHlpr As New DAOHelper
        Dim schQuerySave As New QueryBuilderSearch

        ManageSavedSearches_BuildLoadQuery(p_modelState, daoHlpr, schQuerySave, True, False, "SavedSearch_MyRecent")
        ManageSavedSearches_BuildLoadQuery(p_modelState, daoHlpr, schQuerySave, True, True, "SavedSearch_MySaved")
        ManageSavedSearches_BuildLoadQuery(p_modelState, daoHlpr, schQuerySave, False, False, "SavedSearch_AllRecent")
        ManageSavedSearches_BuildLoadQuery(p_modelState, daoHlpr, schQuerySave, False, True, "SavedSearch_AllSaved")

    End Sub

    ''' <summary>
    ''' First removes this user's other searches that share the save name but not the text. It then
    ''' finds a row with the same action, user and text: that row only gets a new Last_Used_Date,
    ''' and a new unsaved row is added when none exists. A save name marks the row as saved.
    ''' Example: saving "Open" for new text drops the older "Open" and names the current row.
    ''' </summary>
    Private Sub ManageSavedSearches_SaveSearch(p_modelState As ModelState)
        Dim searchText As String = p_modelState.HashTable("SearchController_SearchText").ToString
        Dim saveName As String = String.Empty
        Dim doSave As Boolean
        If p_modelState.HashTable.Contains("SavedSearch_SaveAs") Then
            doSave = True
            saveName = p_modelState.HashTable("SavedSearch_SaveAs").ToString
        End If

        Dim daoHlpr As New DAOHelper
        Dim schQuerySave As New QueryBuilderSearch
        ManageSavedSearches_DeleteSaveName(p_modelState, daoHlpr, schQuerySave, saveName, searchText)
        Dim builder As DAOHelper.DAOCommandBuilder = Me.ManageSavedSearches_BuildSaveQuery(p_modelState, daoHlpr, schQuerySave, searchText, saveName, doSave)

        Dim cmdSelect As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        Dim dt As DataTable = daoHlpr.FillDataTable(cmdSelect, schQuerySave.TableName)
        Dim dr As DataRow
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.Last_Used_Date)) = DateAndTime.Now
        Else
            dr = dt.NewRow
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.GUID)) = Guid.NewGuid
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.ActionKey)) = p_modelState.ActionKey
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.Is_Saved)) = False
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.Last_Used_Date)) = DateAndTime.Now
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.SearchText)) = searchText
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.UserGUID)) = m_UserPrivs.UserGUID
            dt.Rows.Add(dr)
        End If
        If saveName <> String.Empty Then
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.Search_Name)) = saveName
            dr(schQuerySave.Fn(QueryBuilderSearch.Fields.Is_Saved)) = True
        End If
        daoHlpr.UpdateDataTable(dt, cmdSelect)
    End Sub

    ''' <summary>
    ''' Rows are for this action key, from the current user or from everyone else. "Saved" means
    ''' Is_Saved True OR a search name set; "recent" means Is_Saved False with no name, joined by
    ''' the group's default operator. Saved rows sort first, then newest use.
    ''' </summary>
    Private Sub ManageSavedSearches_BuildLoadQuery(p_modelState As ModelState, m_daoHelper As DAOHelper, schQuerySave As QueryBuilderSearch, searchByUser As Boolean, searchByIsSaved As Boolean, keyInModelState As String)

        Dim daoBuild As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        daoBuild.AddRawSQLText("SELECT TOP 10 * FROM ")
        daoBuild.AddRawSQLText(schQuerySave.TableName)
        Dim srchGrp1 As New Unique.Utilities.Search.Group
        srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.ActionKey), "=", p_modelState.ActionKey, DbType.String))
        If searchByUser Then
            srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.UserGUID), "=", m_UserPrivs.UserGUID, DbType.Guid))
        Else
            srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.UserGUID), "<>", m_UserPrivs.UserGUID, DbType.Guid))
        End If
        If searchByIsSaved Then
            Dim srchGrp2 As New Unique.Utilities.Search.Group(Search.SearchOperator.[OR])
            srchGrp2.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.Is_Saved), "=", searchByIsSaved, DbType.Boolean))
            srchGrp2.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.Search_Name), " IS NOT ", DBNull.Value, DbType.String))
            srchGrp1.AddGroupToSearch(srchGrp2)
        Else
            Dim srchGrp2 As New Unique.Utilities.Search.Group
            srchGrp2.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.Is_Saved), "=", searchByIsSaved, DbType.Boolean))
            srchGrp2.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.Search_Name), " IS ", DBNull.Value, DbType.String))
            srchGrp1.AddGroupToSearch(srchGrp2)
        End If
        daoBuild.AddWhereClauseFromSearchGroup(srchGrp1)
        daoBuild.AddRawSQLText(" ORDER BY ")
        daoBuild.AddRawSQLText(schQuerySave.Fn(QueryBuilderSearch.Fields.Is_Saved))
        daoBuild.AddRawSQLText(" DESC")
        daoBuild.AddCommaToSQLText()
        daoBuild.AddRawSQLText(schQuerySave.Fn(QueryBuilderSearch.Fields.Last_Used_Date))
        daoBuild.AddRawSQLText(" DESC")
        Dim dt = m_daoHelper.FillDataTable(daoBuild.BuildDbCommand(True), schQuerySave.TableName)
        p_modelState.HashTable(keyInModelState) = dt

    End Sub

    ''' <summary>
    ''' Without a save name nothing is deleted. A row with the same name and the same text is kept,
    ''' so the save step updates it instead of inserting a duplicate.
    ''' </summary>
    Private Sub ManageSavedSearches_DeleteSaveName(p_modelState As ModelState, m_daoHelper As DAOHelper, schQuerySave As QueryBuilderSearch, saveName As String, searchString As String)
        If saveName = String.Empty Then Exit Sub
        Dim daoBuild As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        daoBuild.AddRawSQLText("DELETE FROM ")
        daoBuild.AddRawSQLText(schQuerySave.TableName)
        Dim srchGrp1 As New Unique.Utilities.Search.Group
        srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.ActionKey), "=", p_modelState.ActionKey, DbType.String))
        srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.UserGUID), "=", m_UserPrivs.UserGUID, DbType.Guid))
        srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.Search_Name), "=", saveName, DbType.String))
        srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.SearchText), "<>", searchString, DbType.String))
        daoBuild.AddWhereClauseFromSearchGroup(srchGrp1)
        m_daoHelper.DB.ExecuteNonQuery(daoBuild.BuildDbCommand(True))
    End Sub

    ''' <summary>
    ''' Returns the builder rather than a command; the caller builds the command and uses it both to
    ''' fill and to update the saved-search table.
    ''' </summary>
    Private Function ManageSavedSearches_BuildSaveQuery(p_modelState As ModelState, m_daoHelper As DAOHelper, schQuerySave As QueryBuilderSearch, searchString As String, saveName As String, doSave As Boolean) As DAOHelper.DAOCommandBuilder

        Dim daoBuild As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        daoBuild.AddRawSQLText("SELECT * FROM ")
        daoBuild.AddRawSQLText(schQuerySave.TableName)
        Dim srchGrp1 As New Unique.Utilities.Search.Group
        srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.ActionKey), "=", p_modelState.ActionKey, DbType.String))
        srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.UserGUID), "=", m_UserPrivs.UserGUID, DbType.Guid))
        srchGrp1.AddItemToSearch(New Unique.Utilities.Search.Item(schQuerySave.Fn(QueryBuilderSearch.Fields.SearchText), "=", searchString, DbType.String))
        daoBuild.AddWhereClauseFromSearchGroup(srchGrp1)
        Return daoBuild
    End Function

    ''' <summary>
    ''' The "GUID" entry must be a Guid. The query returns every association column plus the site
    ''' code and description, ordered by description. GUID-type columns are hidden before the
    ''' DataSet replaces the model state's "DataSet".
    ''' </summary>
    Protected Overridable Sub DoSelectSiteAssociation(p_modelState As ModelState)
        Dim recordGuid As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        Dim assocSchema As IClsSiteAssociationSchema = m_settings.Actions.Site.AssociationSchema

        Dim siteSchema As New Schema.Site

        Dim daoHlpr As New DAOHelper

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHlpr)

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(assocSchema.TableName)
        builder.AddRawSQLText(".*")
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(siteSchema.Fn(Schema.Site.Fields.Site_Code, True))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(siteSchema.Fn(Schema.Site.Fields.Site_Description, True))
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(ADOMod.SQLInnerJoin(assocSchema.TableName, assocSchema.SiteGuidFieldName, siteSchema.TableName, siteSchema.Fn(Schema.Site.Fields.GUID), True))
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(assocSchema.TableName & "." & assocSchema.RecordGuidFieldName, "=", assocSchema.RecordGuidFieldName, recordGuid, System.Data.DbType.Guid, True)
        builder.AddRawSQLText(" ORDER BY ")
        builder.AddRawSQLText(siteSchema.Fn(Schema.Site.Fields.Site_Description, True))

        Dim cmd = builder.BuildDbCommand(True)

        Dim dt = daoHlpr.FillDataTable(cmd, assocSchema.TableName)

        Common.Display.Utilities.SetVisibleFieldsInDataTable_HideGuidType(dt, Nothing)
        Dim ds As New DataSet
        ds.Tables.Add(dt)

        'the site association population is using sql that returns field names containing underline.
        'the populator should remove the underlines, but it does not so than this code does it manually
        Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)
        p_modelState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Works on a copy of the association table that keeps only the site, record and GUID columns.
    ''' The copy keeps each row's pending state, so inserts and deletes still reach the database.
    ''' The original DataSet is accepted only when rows were written.
    ''' </summary>
    Protected Overridable Sub DoUpdateSiteAssociation(p_modelState As ModelState)
        Dim assocSchema As IClsSiteAssociationSchema = m_settings.Actions.Site.AssociationSchema

        Dim dsLink As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        Dim dt As DataTable = dsLink.Tables(assocSchema.TableName).Copy
        Dim i As Integer = dt.Columns.Count - 1

        ' Columns are removed from the last index down, so removing one does not shift the ones
        ' still to be checked.
        While i >= 0
            Dim col As DataColumn = dt.Columns(i)
            Select Case col.ColumnName
                Case assocSchema.SiteGuidFieldName
                Case assocSchema.RecordGuidFieldName
                Case "GUID"
                Case Else
                    dt.Columns.Remove(col)
            End Select
            i -= 1
        End While

        Dim intRows As Integer = Me.DoUpdateWithoutDisplay(dt)
        If intRows > 0 Then
            dsLink.AcceptChanges()

        Else
            ' Zero written rows with pending changes throws; zero rows with no pending changes is
            ' a quiet no-op.
            If dsLink.HasChanges Then
                'There was an update that was not accepted by the primary table
                Throw New ApplicationException("Failed to update organization association data.  No records were updated.")
            End If
        End If
    End Sub

    Protected Overridable Sub DoSelect(p_modelState As ModelState)
        ' The GUID is parsed from the entry's text, so a Guid or a GUID string both work; a
        ' missing or malformed entry throws.
        Dim recGUID As Guid = New Guid(p_modelState.HashTable("GUID").ToString)

        ' A connection or transaction passed in the model state (as BuildFreshModelState does) is
        ' kept on this instance, so later calls on it also use them.
        If p_modelState.HashTable.Contains("DBConnection") Then
            If p_modelState.HashTable("DBConnection") IsNot Nothing Then
                Me.Connection = DirectCast(p_modelState.HashTable("DBConnection"), System.Data.Common.DbConnection)
            End If
        End If

        If p_modelState.HashTable.Contains("DBTransaction") Then
            If p_modelState.HashTable("DBTransaction") IsNot Nothing Then
                Me.Transaction = DirectCast(p_modelState.HashTable("DBTransaction"), System.Data.Common.DbTransaction)
            End If
        End If

        Dim builderHelper As New DisplayBuilderHelper(p_modelState, Me.Transaction, Me.Connection, m_settings)

        Dim ambSearchGroup As Unique.Utilities.Search.Group = DoAction_GetAmbiguousSearchIfFound(p_modelState)

        ' Selects by the configured primary key column; the ambiguous-parent group goes to the
        ' builder's dropdown search slot.
        Dim ds As DataSet = Me.DoSelect_Execute(recGUID, builderHelper, p_modelState, m_settings.PrimaryKeyName, ambSearchGroup)
        p_modelState.HashTable("DataSet") = ds
        Me.DoSelect_AddAssignmentPropertiesToModelState(p_modelState, recGUID)

        ' Only this overload loads the schema rule-set metadata; the display-key overload does
        ' not.
        LoadSchemaRuleSetMetadata(p_modelState)
    End Sub

    ''' <summary>
    ''' Selects by "GUID" with an explicit display key and no shared connection or transaction.
    ''' </summary>
    Protected Overridable Sub DoSelect(p_modelState As ModelState, displayKey As String)
        Dim recGUID As Guid = New Guid(p_modelState.HashTable("GUID").ToString)

        Dim builderHelper As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, m_settings)

        Dim ambSearchGroup As Unique.Utilities.Search.Group = DoAction_GetAmbiguousSearchIfFound(p_modelState)
        Dim ds As DataSet = Me.DoSelect_Execute(displayKey, recGUID, builderHelper, p_modelState, "GUID", ambSearchGroup)
        p_modelState.HashTable("DataSet") = ds
        Me.DoSelect_AddAssignmentPropertiesToModelState(p_modelState, recGUID)
    End Sub

    ''' <summary>
    ''' Adds the assignment GUID first, then the billed-assignment GUID; each step checks its own
    ''' settings.
    ''' </summary>
    Protected Sub DoSelect_AddAssignmentPropertiesToModelState(p_modelState As ModelState, recordGuid As Guid)
        Me.DoSelect_AddAssignmentPropertiesToModelState_Assignment(p_modelState, recordGuid)
        Me.DoSelect_AddAssignmentPropertiesToModelState_BilledAssignment(p_modelState, recordGuid)
    End Sub

    ''' <summary>
    ''' Writes "AssignmentGUID" only when an assignment column is configured; the value can be
    ''' Guid.Empty when no row matches.
    ''' </summary>
    Protected Sub DoSelect_AddAssignmentPropertiesToModelState_Assignment(p_modelState As ModelState, recordGuid As Guid)
        If Me.m_settings.AssignmentGUIDFieldName <> String.Empty Then
            Dim assignmentGuid As Guid = GetAssignmentGuid(recordGuid)
            p_modelState.HashTable("AssignmentGUID") = assignmentGuid
        End If
    End Sub

    ''' <summary>
    ''' A loaded record without a billed assignment gets one created on the spot; the outcome is
    ''' logged as an error or a warning. "BilledAssignment_GUID" then holds the found or created
    ''' GUID, or Guid.Empty when the create did not happen.
    ''' </summary>
    Protected Sub DoSelect_AddAssignmentPropertiesToModelState_BilledAssignment(p_modelState As ModelState, recordGuid As Guid)
        If Me.m_settings.BilledAssignmentAssocSchema IsNot Nothing Then
            If m_settings.UseBilledAssignmentSchemaForDeleteOnly Then Exit Sub

            Dim billedAssignmentGuid As Guid = Me.GetBilledAssignmentGUID(recordGuid, Me.m_settings.BilledAssignmentAssocSchema)

            If billedAssignmentGuid = Guid.Empty Then
                billedAssignmentGuid = Me.DoAddAssignmentRecord_BilledAssignment(recordGuid, p_modelState)
                If billedAssignmentGuid = Guid.Empty Then
                    StandardActions.LogServiceMessage($"Failed to add missing billed assignment for record, {recordGuid}.",
                                                      "Load record",
                                                      eventType:=EventLogEntryType.Error)
                Else
                    StandardActions.LogServiceMessage($"Added missing billed assignment for record, {recordGuid}.",
                                                      "Load record",
                                                      eventType:=EventLogEntryType.Warning)
                End If
            End If

            p_modelState.HashTable("BilledAssignment_GUID") = billedAssignmentGuid
        End If

    End Sub

    ''' <summary>
    ''' Uses the InsertUpdate display key.
    ''' </summary>
    Protected Overridable Function DoSelect_Execute(recordGuid As Guid, displayHelper As DisplayBuilderHelper, p_modelState As ModelState, Optional primaryKeyField As String = "GUID", Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing) As DataSet

        Return DoSelect_Execute(Me.m_settings.Displays.InsertUpdate, recordGuid, displayHelper, p_modelState, primaryKeyField, customDropDownSearchGroup)

    End Function

    Protected Overridable Function DoSelect_Execute(displayKey As String, recordGuid As Guid, displayHelper As DisplayBuilderHelper, p_modelState As ModelState, Optional primaryKeyField As String = "GUID", Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing) As DataSet
        ' Stored before the load so that a later save can check its display through
        ' GetAlternateDisplayKeyFromModelState.
        p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave") = displayKey
        If p_modelState.HashTable.Contains("RecordLocking_UseRecordLocking") AndAlso CBool(p_modelState.HashTable("RecordLocking_UseRecordLocking")) Then
            ' The display key is what is recorded as the lock's display or table name.
            LockRecord(p_modelState, displayKey, recordGuid)
        End If

        Return displayHelper.BuildDisplayDataByUserPrivileges(displayKey, m_UserPrivs, recordGuid, primaryKeyField, customDropDownSearchGroup, p_modelState)

    End Function

    ''' <summary>
    ''' Reads the record GUID from the model state's "GUID" entry through GuidHelper.
    ''' </summary>
    Protected Sub LockRecord(p_modelState As ModelState, tableName As String)
        Dim recordGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        LockRecord(p_modelState, tableName, recordGuid)
    End Sub

    ''' <summary>
    ''' Skips locking when the settings say so, for an empty GUID, or when the model state sets
    ''' "RecordLocking_DontLockRecord". A failed lock sets "RecordLocking_IsLockedByAnotherUser" and
    ''' fills the lock duration, the locking user's GUID and a user description.
    ''' </summary>
    Protected Sub LockRecord(p_modelState As ModelState, tableName As String, recordGuid As Guid)

        If m_settings.SkipRecordLockOnSelect Then Exit Sub

        If recordGuid = Guid.Empty Then Exit Sub
        If ConvHelper.TryBoolean(p_modelState.HashTable("RecordLocking_DontLockRecord"), False) = True Then Exit Sub

        Dim schRecordLock As New Schema.RecordLocking
        Dim daoHlper As New DAOHelper
        Dim recordLocked As Boolean = Me.LockRecord_DoLock(p_modelState, tableName,
                                                               recordGuid, schRecordLock, daoHlper)

        p_modelState.HashTable("RecordLocking_IsLockedByAnotherUser") = Not (recordLocked)

        'Add the record lock information to the model state. If the record was not locked by the current user.
        If recordLocked = False Then
            Dim drLockRecord As DataRow = Me.LockRecord_LoadLockRecord(recordGuid, schRecordLock)
            If drLockRecord Is Nothing Then Exit Sub

            Dim DateTimeLocked As Date = CDate(drLockRecord(schRecordLock.Fn(Schema.RecordLocking.Fields.Open_Time)))

            p_modelState.HashTable("RecordLocking_LockDuration") = DateTimeManip.TimeSpanToString(Now - DateTimeLocked)

            Dim userGuid As Guid = GuidHelper.ObjectToGuid(drLockRecord(schRecordLock.Fn(Schema.RecordLocking.Fields.UserGuid)))

            p_modelState.HashTable("RecordLocking_LockingUserGuid") = userGuid

            Dim schUsers As New UserLookup
            ' SQL expression built as "Last_Name (Title UserName)" with NULL title or user name
            ' shown as empty. Example: L, T and U give "L (T U)".
            Dim fnUserInfo As String = "(" &
                             schUsers.Fn(UserLookup.Fields.Last_Name) & " + ' (' + ISNULL(" &
                             schUsers.Fn(UserLookup.Fields.User_Job_Title) & ",'') + ' ' + ISNULL(" &
                             schUsers.Fn(UserLookup.Fields.User_Name) & ",'') + ')') AS User_Info"
            Dim userInfo As String = StringManip.ObjectToString(ExecuteScalarByRecord(daoHlper, schUsers.TableName, fnUserInfo, userGuid))


            p_modelState.HashTable("RecordLocking_LockingUserInfo") = userInfo
        End If

    End Sub

    ''' <summary>
    ''' Lets a caller lock a record without going through ProcessRequest; it sets the privileges
    ''' first because the lock row records the user.
    ''' </summary>
    Friend Sub LockRecord(p_userPrivs As Privileges, p_modelState As ModelState, tableName As String)
        m_UserPrivs = p_userPrivs
        LockRecord(p_modelState, tableName)
    End Sub

    Friend Sub LockRecord(p_userPrivs As Privileges, p_modelState As ModelState, tableName As String, recordGuid As Guid)
        m_UserPrivs = p_userPrivs

        LockRecord(p_modelState, tableName, recordGuid)
    End Sub

    ''' <summary>
    ''' Returns True only when this call inserted the lock row. If a row for the GUID already
    ''' exists, the SELECT -1 branch runs and ExecuteNonQuery reports -1, giving False even when the
    ''' current user holds that lock. A primary-key SqlException from a concurrent insert gives
    ''' False. Any other SqlException gives True, and any non-SQL exception gives False.
    ''' </summary>
    Protected Function LockRecord_DoLock(p_modelState As ModelState, tableName As String, recordGuid As Guid,
                               schRecordLock As Schema.RecordLocking, helperDAO As DAOHelper) As Boolean

        Dim builder As New DAOHelper.DAOCommandBuilder(helperDAO)
        Dim macAddress As String = Numbers.MacAddresses
        Dim errAddress As String = Environment.MachineName
        Dim result As Boolean

        Dim addSecurityMonitor As Boolean = True

        Dim securityMonitorGUID As Guid = m_UserPrivs.SecurityMonitorGUID
        'Check for the existence of the security monitor record
        'If it exists do nothing
        'If it doesnt add it.

        'Select records

        Dim SecurityMonitorschema As New Schema.SecurityMonitor
        Dim srchSecurityMonitor As New Unique.Utilities.Search.Item(SecurityMonitorschema.Fn(Schema.SecurityMonitor.Fields.GUID), "=", securityMonitorGUID, DbType.Guid)
        Dim dt As DataTable = DoSelectWithoutDisplay(SecurityMonitorschema.TableName, srchSecurityMonitor)

        ' When no security-monitor row exists for the user, the heartbeat maintenance creates it,
        ' with the privileges passed through the model state. This happens before the lock row
        ' that refers to it is inserted.
        If dt.Rows.Count <= 0 Then
            'Record not found.
            Dim heartbeat As New Maintenance
            p_modelState.HashTable("Privileges") = m_UserPrivs
            heartbeat.Do_UpdateOrAddNewRecordForHeartbeat(p_modelState)
        End If

        ' The MAC address and machine name go both into the model state and into the lock row.
        p_modelState.HashTable("RecordLocking_MacAddress") = macAddress
        p_modelState.HashTable("RecordLocking_ComputerName") = errAddress
        builder.AddRawSQLText("IF (SELECT GUID FROM " & schRecordLock.TableName & " WHERE GUID")
        builder.AddRawSQLText(" = '" & recordGuid.ToString & "'")
        builder.AddRawSQLText(") IS NOT NULL SELECT -1 ")
        builder.AddRawSQLText("ELSE ")
        builder.AddRawSQLText("INSERT INTO ")
        builder.AddRawSQLText(schRecordLock.TableName)
        builder.AddRawSQLText(" (")
        builder.AddRawSQLText(schRecordLock.Fn(Schema.RecordLocking.Fields.GUID))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schRecordLock.Fn(Schema.RecordLocking.Fields.Display_or_Table_Name))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schRecordLock.Fn(Schema.RecordLocking.Fields.UserGuid))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schRecordLock.Fn(Schema.RecordLocking.Fields.Open_Time))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schRecordLock.Fn(Schema.RecordLocking.Fields.MAC_Address))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schRecordLock.Fn(Schema.RecordLocking.Fields.Computer_Name))
        If addSecurityMonitor Then
            builder.AddCommaToSQLText()
            builder.AddRawSQLText(schRecordLock.Fn(Schema.RecordLocking.Fields.SecurityMonitorGUID))
        End If
        builder.AddRawSQLText(") VALUES (")
        builder.AddSQLParameter(schRecordLock.Fn(Schema.RecordLocking.Fields.GUID), recordGuid, DbType.Guid)
        builder.AddCommaToSQLText()
        ' The display or table name is cut to 64 characters before it is stored.
        builder.AddSQLParameter(schRecordLock.Fn(Schema.RecordLocking.Fields.Display_or_Table_Name), StringManip.Truncate(tableName, 64, False), DbType.String)
        builder.AddCommaToSQLText()
        builder.AddSQLParameter(schRecordLock.Fn(Schema.RecordLocking.Fields.UserGuid), m_UserPrivs.UserGUID, DbType.Guid)
        builder.AddCommaToSQLText()
        builder.AddSQLParameter(schRecordLock.Fn(Schema.RecordLocking.Fields.Open_Time), DateAndTime.Now, DbType.Date)
        builder.AddCommaToSQLText()
        builder.AddSQLParameter(schRecordLock.Fn(Schema.RecordLocking.Fields.MAC_Address), macAddress, DbType.String)
        builder.AddCommaToSQLText()
        builder.AddSQLParameter(schRecordLock.Fn(Schema.RecordLocking.Fields.Computer_Name), errAddress, DbType.String)
        If addSecurityMonitor Then
            builder.AddCommaToSQLText()
            builder.AddSQLParameter(schRecordLock.Fn(Schema.RecordLocking.Fields.SecurityMonitorGUID), securityMonitorGUID, DbType.Guid)
        End If
        builder.AddRawSQLText(")")

        Try
            Dim AffectedRowCount = helperDAO.DB.ExecuteNonQuery(builder.BuildDbCommand(True))
            result = AffectedRowCount > 0
        Catch ex As System.Data.SqlClient.SqlException
            If ex.Message.ToUpper.Contains("PRIMARY KEY CONSTRAINT") Then
                result = False
            Else
                result = True
            End If
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' True when a lock row for the GUID carries this MAC address; a query error is reported as
    ''' False.
    ''' </summary>
    Private Function SameComputer(recordGuid As Guid, schRecordLock As Schema.RecordLocking, MacAddress As String, HelperDAO As DAOHelper) As Boolean

        Dim builder As New DAOHelper.DAOCommandBuilder(HelperDAO)
        builder.AddRawSQLText("SELECT * FROM " & schRecordLock.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schRecordLock.Fn(Schema.RecordLocking.Fields.GUID), "=", recordGuid, DbType.Guid)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(schRecordLock.Fn(Schema.RecordLocking.Fields.MAC_Address), "=", MacAddress, DbType.String)
        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)

        Try

            Dim ds = HelperDAO.DB.ExecuteDataSet(cmd)
            If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the first lock row for the GUID, or Nothing when no lock exists.
    ''' </summary>
    Protected Function LockRecord_LoadLockRecord(recordGuid As Guid, schRecordLock As Schema.RecordLocking) As DataRow
        Dim recordLockSrch As New Unique.Utilities.Search.Item(schRecordLock.Fn(Schema.RecordLocking.Fields.GUID), "=", recordGuid, DbType.Guid)
        Dim dtLock As DataTable = DoSelectWithoutDisplay(schRecordLock.TableName, recordLockSrch)

        If ADOMod.IsDataTableWithRows(dtLock) = False Then Return Nothing

        Return dtLock.Rows(0)
    End Function

    ''' <summary>
    ''' Passes the switch GUID and the core user to SwitchPermission.Verify.
    ''' </summary>
    Friend Sub VerifySwitchPermission(switchGuid As Guid)
        Framework.Security.SwitchPermission.Verify(switchGuid, m_UserPrivs.CoreUser)
    End Sub

    ''' <summary>
    ''' Runs a full ProcessRequest on this same instance with the current privileges, so the fresh
    ''' select goes through the normal dispatch and overrides.
    ''' </summary>
    Protected Overridable Function GetFreshModelState(recGUID As Guid, workOrderGUID As Guid, Optional p_conn As System.Data.Common.DbConnection = Nothing, Optional p_trans As System.Data.Common.DbTransaction = Nothing, Optional isDiagnosticMode As Boolean = False) As ModelState
        Dim modState As ModelState = BuildFreshModelState(recGUID, workOrderGUID, p_conn, p_trans, isDiagnosticMode)
        ProcessRequest(modState, Me.m_UserPrivs)
        Return modState

    End Function

    ''' <summary>
    ''' Prefers the order-specific select key when one is configured, otherwise the basic select
    ''' key.
    ''' </summary>
    Protected Overridable ReadOnly Property FreshModelSelectActionKey As String
        Get
            If Not String.IsNullOrEmpty(m_settings.SelectForOrderActionKey) Then
                Return m_settings.SelectForOrderActionKey
            Else
                Return m_settings.Actions.SelectKey
            End If
        End Get
    End Property

    ''' <summary>
    ''' Always adds the "DBConnection" and "DBTransaction" keys, even when they are Nothing.
    ''' DoSelect adopts only non-null values, so a fresh model state without a connection leaves the
    ''' instance's own connection in place.
    ''' </summary>
    Protected Overridable Function BuildFreshModelState(recGUID As Guid, workOrderGUID As Guid, Optional p_conn As System.Data.Common.DbConnection = Nothing, Optional p_trans As System.Data.Common.DbTransaction = Nothing, Optional isDiagnosticMode As Boolean = False) As ModelState

        Dim modState As New ModelState(FreshModelSelectActionKey)
        modState.HashTable.Add("GUID", recGUID)
        modState.HashTable.Add("WorkOrderGUID", workOrderGUID)
        modState.HashTable.Add("DBConnection", p_conn)
        modState.HashTable.Add("DBTransaction", p_trans)
        If isDiagnosticMode Then modState.HashTable.Add("DiagnosticMode", True)
        Return modState

    End Function

    'Write a log based on component
    Protected Overridable Sub DoWorkOrderLogbyName(p_action As String, p_modelState As ModelState, p_WorkOrderGUID As Guid, p_IDFieldName As String, Optional NameValue As String = "")
        ' The component name comes from the first row's named field unless NameValue is given. A
        ' False result from WriteActivityLog throws.
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)

        Dim compName As String = String.Empty
        If NameValue = String.Empty Then
            compName = StringManip.ObjectToString(dt.Rows(0)(p_IDFieldName.ToString))
        Else
            compName = NameValue
        End If

        If WriteActivityLog(compName, p_action, p_WorkOrderGUID, p_modelState) = False Then Throw New Exception("Can not write action log entry")

    End Sub

    ''' <summary>
    ''' Runs the WorkOrderActivity insert-begin action to get an empty activity table, adds one row
    ''' for this user and order, then runs the insert action on the same model state. The insert's
    ''' diagnostic info is appended to the caller's model state. Insert failures surface as
    ''' exceptions rather than a False result.
    ''' </summary>
    Private Function WriteActivityLog(CompName As String, action As String, WorkOrderGUID As Guid, p_modelState As ModelState) As Boolean
        Dim Succeed As Boolean = False

        Dim schWorkOrderActivity As New Schema.WorkOrderActivity

        Dim WorkOrderActivityDAO As New DAO.WorkOrderActivity


        Dim p_modelStateInsert As New ModelState("WorkOrderActivity.INSERT.BEGIN")
        If Diagnostic.Manager.IsDiagnosticMode(p_modelState) Then p_modelStateInsert.HashTable("DiagnosticMode") = True
        WorkOrderActivityDAO.Do_InsertBegin(p_modelStateInsert, m_UserPrivs)

        'Add the new record in the display...
        Dim dsInsert As DataSet = DirectCast(p_modelStateInsert.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = dsInsert.Tables(0)
        Dim row As DataRow = dt.NewRow

        With row
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.GUID)) = Guid.NewGuid
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.UserGUID)) = Me.m_UserPrivs.UserGUID
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.OrderGUID)) = WorkOrderGUID
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.Activity_Date)) = DateAndTime.Now
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.Component_Name)) = CompName
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.Activity_Note)) = action
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.Order_Status)) = Schema.WorkOrderMain.CurrentStatus.None
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.SrcCode)) = DTO.Table.WorkOrderActivity.LogSource.Schedule
            .Item(schWorkOrderActivity.Fn(Schema.WorkOrderActivity.Fields.Work_Center_Status)) = Schema.WorkOrderMain.CurrentStatus.None

        End With


        dt.Rows.Add(row)

        p_modelStateInsert.ActionKey = "WorkOrderActivity.INSERT"

        WorkOrderActivityDAO.Do_Insert(p_modelStateInsert, m_UserPrivs)

        Diagnostic.Manager.AppendDiagnosticInfo(p_modelState) = p_modelStateInsert

        Succeed = True

        Return Succeed

    End Function

    ''' <summary>
    ''' ParentBilledAssignmentGuid and SiteGUID stay Guid.Empty when unknown, and the insert then
    ''' leaves those columns unset. DataNotFound stays False unless an override sets it.
    ''' </summary>
    Protected Structure BilledAssignmentParentNameAndGuid
        Dim ParentBilledAssignmentGuid As Guid
        Dim PrimaryName As String
        Dim SiteGUID As Guid
        Dim DataNotFound As Boolean
    End Structure


    ''' <summary>
    ''' Per-handler configuration passed to the DAOBase constructor: action keys, display keys, sort
    ''' fields, assignment and billed-assignment schemas, and locking or tracking switches.
    ''' </summary>
    Public Class DAOBaseHelper

        ''' <summary>
        ''' GetBasicDisplay uses this schema to find the basic display key.
        ''' </summary>
        Public SourceSchema As IClsDataDefinition

        Public LoadSchemaRuleSet As Boolean


        ''' <summary>
        ''' Written to the model state's "FriendlyDataName" at the end of each request.
        ''' </summary>
        Public NameOfData As String
        Public RelatedCairsTable As String

        Private m_AssignmentGUIDFieldName As String
        ''' <summary>
        ''' Names the Assignment column that holds this handler's record GUID. Nothing or empty
        ''' turns off the assignment lookup on select and the assignment delete.
        ''' </summary>
        Property AssignmentGUIDFieldName() As String
            Get
                Return m_AssignmentGUIDFieldName
            End Get
            Set(Value As String)
                m_AssignmentGUIDFieldName = Value
            End Set
        End Property

        ''' <summary>
        ''' When True, billed assignments are only end-dated on delete; select, insert and update
        ''' skip creating or renaming them.
        ''' </summary>
        Public Property UseBilledAssignmentSchemaForDeleteOnly As Boolean

        ''' <summary>The helper itself, for settings built in a With block on a new helper (PortalChargesRecurring).</summary>
        Public ReadOnly Property Self As DAOBaseHelper
            Get
                Return Me
            End Get
        End Property

        Private m_BilledAssignmentAssocSchema As IClsBilledAssignmentAssociationSchema
        ''' <summary>
        ''' Association linking this handler's records to billed assignments; Nothing turns off all
        ''' billed-assignment handling.
        ''' </summary>
        Public Property BilledAssignmentAssocSchema() As IClsBilledAssignmentAssociationSchema
            Get
                Return m_BilledAssignmentAssocSchema
            End Get
            Set(Value As IClsBilledAssignmentAssociationSchema)
                m_BilledAssignmentAssocSchema = Value
            End Set
        End Property

        Private m_billedAssignmentParentAssocSchema As IClsBilledAssignmentAssociationSchema
        ''' <summary>
        ''' When set together with ParentGuidFieldName, the billed-assignment name and parent come
        ''' from the parent record's billed assignment, and DoUpdateBilledAssignment skips this
        ''' handler.
        ''' </summary>
        Public Property BilledAssignmentParentAssocSchema() As IClsBilledAssignmentAssociationSchema
            Get
                Return m_billedAssignmentParentAssocSchema
            End Get
            Set(Value As IClsBilledAssignmentAssociationSchema)
                m_billedAssignmentParentAssocSchema = Value
            End Set
        End Property

        Private m_billedAssignmentPrimaryNameField As String
        ''' <summary>
        ''' Column in the main DataSet used as Item_Number_or_Name. When it equals the organization
        ''' name field, the parent billed assignment is found through the organization association.
        ''' </summary>
        Public Property BilledAssignmentPrimaryNameField() As String
            Get
                Return m_billedAssignmentPrimaryNameField
            End Get
            Set(Value As String)
                m_billedAssignmentPrimaryNameField = Value
            End Set
        End Property

        Private m_billedAssignmentSiteNameField As String
        Public Property BilledAssignmentSiteNameField() As String
            Get
                ' Nothing also compares equal to String.Empty in VB, so an unset value falls back
                ' to the SetMain SiteGUID column name.
                If m_billedAssignmentSiteNameField = String.Empty Then
                    Return Schema.SetMain.Fields.SiteGUID.ToString
                Else
                    Return m_billedAssignmentSiteNameField
                End If
            End Get
            Set(Value As String)
                m_billedAssignmentSiteNameField = Value
            End Set
        End Property

        Private m_ParentGuidFieldName As String
        ''' <summary>
        ''' Used as the parent filter column when listing and as the parent GUID column for the
        ''' billed-assignment parent lookup; Nothing or empty means no parent.
        ''' </summary>
        Property ParentGuidFieldName() As String
            Get
                Return m_ParentGuidFieldName
            End Get
            Set(Value As String)
                m_ParentGuidFieldName = Value
            End Set
        End Property

        Private m_primaryKeyName As String = "GUID"
        ''' <summary>
        ''' Column DoSelect matches the record GUID against; defaults to "GUID".
        ''' </summary>
        Property PrimaryKeyName() As String
            Get
                Return m_primaryKeyName
            End Get
            Set(Value As String)
                m_primaryKeyName = Value
            End Set
        End Property

        Private m_deleteFieldName As String = "GUID"
        Property DeleteFieldName() As String
            Get
                Return m_deleteFieldName
            End Get
            Set(Value As String)
                m_deleteFieldName = Value
            End Set
        End Property

        'set to true if you do not want to lock a record when it is loaded in the selected action
        Private m_SkipRecordLockOnSelect As Boolean
        Property SkipRecordLockOnSelect() As Boolean
            Get
                Return m_SkipRecordLockOnSelect
            End Get
            Set(Value As Boolean)
                m_SkipRecordLockOnSelect = Value
            End Set
        End Property

        ''' <summary>
        ''' DoList_OrderByClause joins these into " ORDER BY primary[,secondary]"; the secondary
        ''' field is used only when the primary one is set.
        ''' </summary>
        Public PrimarySortField As String
        Public SecondarySortField As String

        Private m_workOrderComponentName As String
        Property ComponentName() As String
            Get
                Return m_workOrderComponentName
            End Get
            Set(Value As String)
                m_workOrderComponentName = Value
            End Set
        End Property

        Private m_selectedOption As Options
        ''' <summary>
        ''' Flags fixed by the constructor; ProcessRequest_PerformAction tests it for
        ''' ExcludeAllActions.
        ''' </summary>
        Public ReadOnly Property SelectedOption As Options
            Get
                Return m_selectedOption
            End Get
        End Property

        ''' <summary>
        ''' Builds the action keys from whichever action interfaces the class implements; the option
        ''' stays None.
        ''' </summary>
        Public Sub New(baseActions As IActionClass, p_NameOfData As String)
            m_BaseActions = New BaseActionClass(baseActions)
            m_BaseDisplays = New BaseDisplayKeys
            Me.NameOfData = p_NameOfData
            m_selectedOption = Options.None
        End Sub

        ''' <summary>
        ''' Always creates an empty basic action set whose keys are assigned afterwards. Site
        ''' actions exist only when the IncludeSiteAssociation bit is set, so Options 3 includes
        ''' them. Summary and organization actions stay Nothing here.
        ''' </summary>
        Public Sub New(p_NameOfData As String, Optional p_options As Options = Options.None)
            m_selectedOption = p_options
            m_BaseActions = New BaseActionClass(m_selectedOption)
            m_BaseDisplays = New BaseDisplayKeys
            Me.NameOfData = p_NameOfData
        End Sub

        Private m_updateActionAllowsAllChanges As Boolean
        Public Property UpdateActionAllowsAllChanges As Boolean
            Get
                Return m_updateActionAllowsAllChanges
            End Get
            Set(Value As Boolean)
                m_updateActionAllowsAllChanges = Value
            End Set
        End Property

        Private m_BaseActions As BaseActionClass
        Public ReadOnly Property Actions As BaseActionClass
            Get
                Return m_BaseActions
            End Get
        End Property

        ''' <summary>
        ''' When set, FreshModelSelectActionKey uses it instead of the basic select key.
        ''' </summary>
        Public Property SelectForOrderActionKey As String

        ''' <summary>
        ''' Holds the action keys for one handler. Each action group is Nothing unless supplied, and
        ''' the dispatcher tests for Nothing before using a group.
        ''' </summary>
        Public Class BaseActionClass
            Public Sub New(p_options As Options)
                If (p_options And Options.IncludeSiteAssociation) = Options.IncludeSiteAssociation Then
                    m_SiteActions = New BaseSiteActionClass
                End If
                m_basicActionInterface = New Common.ActionSetBase
            End Sub

            Public Sub New(actionClass As IActionClass)
                ' Each interface is tested separately, so one action class can supply basic, site,
                ' summary and organization keys together. A class that is not IActionBasic leaves
                ' HasBasicActions False.
                If TypeOf actionClass Is IActionBasic Then m_basicActionInterface = New Common.ActionSetBase(DirectCast(actionClass, IActionBasic))
                If TypeOf actionClass Is IActionSiteAssociation Then m_SiteActions = New BaseSiteActionClass(DirectCast(actionClass, IActionSiteAssociation))
                If TypeOf actionClass Is IActionSummaryList Then m_summaryListActions = DirectCast(actionClass, IActionSummaryList)
                If TypeOf actionClass Is IActionOrganizationAssociation Then
                    m_OrgActions = New BaseOrgActionClass(DirectCast(actionClass, IActionOrganizationAssociation))
                End If
            End Sub

            Private m_basicActionInterface As Common.ActionSetBase

            ''' <summary>
            ''' ProcessRequest_PerformAction checks this before reading any key property, because
            ''' all the key properties read from the basic action set.
            ''' </summary>
            Public ReadOnly Property HasBasicActions As Boolean
                Get
                    Return m_basicActionInterface IsNot Nothing
                End Get
            End Property

            ''' <summary>
            ''' The names map onto ActionSetBase: Insert is AddActionKey, InsertBegin is
            ''' AddBeginActionKey and Update is ModifyActionKey.
            ''' </summary>
            Public Property InsertKey As String
                Get
                    Return m_basicActionInterface.AddActionKey
                End Get
                Set(Value As String)
                    m_basicActionInterface.AddActionKey = Value
                End Set
            End Property

            Public Property InsertBeginKey As String
                Get
                    Return m_basicActionInterface.AddBeginActionKey
                End Get
                Set(Value As String)
                    m_basicActionInterface.AddBeginActionKey = Value
                End Set
            End Property

            Public Property SelectKey As String
                Get
                    Return m_basicActionInterface.SelectActionKey
                End Get
                Set(Value As String)
                    m_basicActionInterface.SelectActionKey = Value
                End Set
            End Property

            Public Property DeleteKey As String
                Get
                    Return m_basicActionInterface.DeleteActionKey
                End Get
                Set(Value As String)
                    m_basicActionInterface.DeleteActionKey = Value
                End Set
            End Property

            Public Property ListKey As String
                Get
                    Return m_basicActionInterface.ListActionKey
                End Get
                Set(Value As String)
                    m_basicActionInterface.ListActionKey = Value
                End Set
            End Property

            Public Property UpdateKey As String
                Get
                    Return m_basicActionInterface.ModifyActionKey
                End Get
                Set(Value As String)
                    m_basicActionInterface.ModifyActionKey = Value
                End Set
            End Property

            Private m_OrgActions As BaseOrgActionClass
            ''' <summary>
            ''' Nothing unless the action class implements IActionOrganizationAssociation.
            ''' </summary>
            Public ReadOnly Property Org As BaseOrgActionClass
                Get
                    Return m_OrgActions
                End Get
            End Property

            Private m_SiteActions As BaseSiteActionClass

            ''' <summary>
            ''' Nothing unless site actions were requested through the option flag or the action
            ''' interface.
            ''' </summary>
            Public ReadOnly Property Site() As BaseSiteActionClass
                Get
                    Return m_SiteActions
                End Get
            End Property

            Private m_summaryListActions As IActionSummaryList
            ''' <summary>
            ''' Nothing unless the action class implements IActionSummaryList; only its
            ''' ListSummaryKey is dispatched.
            ''' </summary>
            ReadOnly Property SummaryInterface() As IActionSummaryList
                Get
                    Return m_summaryListActions
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Copies the select and update keys and the association schema from the interface once, at
        ''' construction.
        ''' </summary>
        Public Class BaseOrgActionClass

            Public SelectOrgAssociation As String
            Public UpdateOrgAssociation As String
            Public AssociationSchema As IClsOrganizationAssociationSchema

            Public Sub New()

            End Sub

            Public Sub New(actionClass As IActionOrganizationAssociation)
                SelectOrgAssociation = actionClass.SelectOrganizationAssociationKey
                UpdateOrgAssociation = actionClass.UpdateOrganizationAssociationKey
                AssociationSchema = actionClass.OrganizationAssociationSchema
            End Sub
        End Class

        ''' <summary>
        ''' Copies the site-association keys and schema from the interface once, at construction.
        ''' </summary>
        Public Class BaseSiteActionClass

            Public SelectSiteAssociation As String

            Public UpdateSiteAssociation As String

            Public AssociationSchema As IClsSiteAssociationSchema

            Public Sub New()

            End Sub

            Public Sub New(actionClass As IActionSiteAssociation)
                Me.SelectSiteAssociation = actionClass.SelectSiteAssociationKey
                Me.UpdateSiteAssociation = actionClass.UpdateSiteAssociationKey
                Me.AssociationSchema = actionClass.SiteAssociationSchema
            End Sub

        End Class

        Private m_BaseDisplays As BaseDisplayKeys
        Public ReadOnly Property Displays As BaseDisplayKeys
            Get
                Return m_BaseDisplays
            End Get
        End Property

        ''' <summary>
        ''' InsertUpdate is the select and edit display. List is a list key by name, and ListClass,
        ''' when set, takes precedence over it. LstAllowedEditDisplay lists the extra keys
        ''' GetAlternateDisplayKeyFromModelState accepts from a different root display.
        ''' </summary>
        Public Class BaseDisplayKeys

            Public InsertUpdate As String

            Public List As String

            Public ListClass As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase

            Public CoreDisplayClass As Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Public LstAllowedEditDisplay As New List(Of String)

        End Class

        ''' <summary>
        ''' Gets or sets a value indicating what field to search in the change-tracking table when being paged in the listview
        ''' </summary>
        ''' <value>This value is typically 'GUID', but some daos have a different field</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackChangesPrimaryField As String

        ''' <summary>
        ''' Either this being True or a non-empty TrackChangesPrimaryField makes
        ''' TrackChangesIfNeeded record changes.
        ''' </summary>
        Public Property ShouldTrackDataChanges As Boolean

        ''' <summary>
        ''' Powers of two so the options can be combined. ExcludeAllActions is tested by equality,
        ''' while IncludeSiteAssociation is tested as a bit.
        ''' </summary>
        Public Enum Options
            None = 0
            IncludeSiteAssociation = 1
            ExcludeAllActions = 2
            GoToSwitch = 4

        End Enum
    End Class

End Class
