' Provides data access for subscriber records on top of DAOBase. The shared Settings function
' gives the base the subscriber schema, sort fields and display keys. ManageCustomActionKey routes
' each custom action key to a list, select or update routine, and most of these return their
' results through the ModelState hash table. Insert and update run the base operation first, then
' read the first row of the SubscriberBillingAccountView table and keep the billing account to
' subscriber link table in step through ProcessSubAcctAssoc and its existence checks. The other
' routines build SQL with DAOCommandBuilder, filter lists with search groups, or read single
' values through ExecuteScalarByRecord.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Security
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Search

''' <summary>
''' Inherits the standard select, insert, update, delete and list operations from DAOBase. This
''' class overrides several of them and adds custom actions on top.
''' </summary>
Public Class Subscribers : Inherits DAOBase
    Dim m_subscriberGuid As Guid

    ''' <summary>
    ''' Each instance gets its own DAOBaseHelper, because Settings builds a new one on every call.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the configuration handed to the base constructor. Because it is Shared, it can run
    ''' before the instance exists. The function name doubles as the return variable, so the With
    ''' block edits the object that is returned.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Settings = New DAOBaseHelper(New Common.Actions.Subscribers, "Subscribers")
        With Settings
            ' Rows are ordered by last name, with the subscriber GUID as a tie-breaker, so
            ' subscribers who share a last name still come back in a fixed order.
            .PrimarySortField = SubscriberMain.Fields.Last_Name.ToString
            .SecondarySortField = SubscriberMain.Fields.GUID.ToString
            .SourceSchema = New SubscriberMain
            .LoadSchemaRuleSet = True
            ' Billed assignments for subscribers go through this association schema, and the user
            ' name serves as their primary name field.
            .BilledAssignmentAssocSchema = New BilledAssignmentSubscriberAssoc
            .BilledAssignmentPrimaryNameField = SubscriberMain.Fields.User_Name.ToString

            .ComponentName = SubscriberMain.Fields.User_Name.ToString
            ' These are the default insert/update and list display keys. Several routines below
            ' name other keys explicitly, such as Subscribers.List.WithAssoc.
            .Displays.InsertUpdate = "Subscribers.InsertUpdate"
            .Displays.List = "Subscribers.List"
        End With
    End Function

    ''' <summary>
    ''' Dispatches custom action keys to the private routines below. Any key not listed throws an
    ''' exception whose message is the InvalidAction resource with the key inserted.
    ''' </summary>
    Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "Subscribers.LIST.NonTCO" : Do_ListNonTCO(p_modelState)
            Case "Subscribers.LIST.NonRM" : Do_ListNonRM(p_modelState)
            Case "Subscribers.LIST.ListWithTCOandRMAssoc" : Do_ListWithTCOandRMAssoc(p_modelState)
            Case "Subscribers.LIST.BySite" : Do_ListBySite(p_modelState)
            Case "Subscribers.SELECT.IsAuthorized"
                ' Authorization is handled by the portal's Subscriber class rather than by this
                ' DAO, and a new instance is created for each call.
                Dim reg As New Portal.Subscriber
                reg.AuthorizedSub(p_modelState)
            Case "Subscribers.LIST.GetSubscriberID" : Do_GetSubscriberID(p_modelState)
            Case "Subscribers.LIST.GetAccountOwnerInfo" : Do_GetAccountOwnerInfo(p_modelState)
            Case "Subscribers.LIST.GetLoggedInUserInfo" : Do_GetLoggedInUserInfo(p_modelState)
            Case "Subscribers.OtherThanLoggedInSubscriberInfo" : Do_OtherThanLoggedInSubscriberInfo(p_modelState)
            Case "Subscribers.UPDATE.RemoveAccountFromSubscriber" : Do_RemoveAccountFromSubscriber(p_modelState)
            ' This key reuses the full update path of DoUpdate, including the billing account link
            ' maintenance and the portal access email.
            Case "Subscribers.UPDATE.LoggedInUserInfo" : DoUpdate(p_modelState)
            Case "Subscribers.LIST.GetSubscriberAccountInfo" : Do_GetSubscriberAccountInfo(p_modelState)
            Case "Subscribers.LIST.GetSubscriberManagerAccountInfo" : Do_GetSubscriberManagerAccountInfo(p_modelState)
                'Subscriber Account Correction Entry Functionality 18742
            Case "Subscribers.LIST.SetDevices" : DoListSetDevices(p_modelState)
            Case "Subscribers.SELECT.ByUserName" : Do_SelectSubscriberByUserName(p_modelState)
            Case "Subscribers.LIST.GetTCOGuid" : GetTCOGuidForSubscriber(p_modelState)
            Case "Subscribers.LIST.GetRMGuid" : GetRMGuidForSubscriber(p_modelState)
            Case "Subscribers.LIST.Official" : ListOfficial(p_modelState)
            Case "Subscribers.LIST.Unofficial" : ListUnofficial(p_modelState)
            Case "Subscribers.LIST.ListUnofficialDetail" : ListUnofficialDetail(p_modelState)
            Case "Subscribers.LIST.ListAccountCurrent" : ListAccountCurrent(p_modelState)
            Case "Subscribers.LIST.Profile" : DoListProfile(p_modelState)
            Case "Subscribers.LIST.Notes" : ListNotes(p_modelState)
            Case "Subscribers.LIST.SpAccessRequest" : DoSpAccessRequest(p_modelState)
            Case "Subscribers.SELECT.SelectForWorkOrders" : DoSelectForWorkOrders(p_modelState)
            Case "Subscribers.LIST.TCOManagers" : DoListTCOManagers(p_modelState)
            Case Else
                Throw New Exception(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub


    ''' <summary>
    ''' Gets all the supervising managers who are associated with subscribers
    ''' under the supervisors current privileges.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub DoListTCOManagers(ByVal p_modelState As ModelState)
        ' The list is driven entirely by the SubscriberTCOContact display list key.
        DoList(p_modelState, New SubscriberTCOContact.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Selects one subscriber for the InsertForWorkOrders display instead of the standard
    ''' insert/update display, optionally on a connection and transaction supplied by the caller.
    ''' </summary>
    Private Sub DoSelectForWorkOrders(ByVal p_modelState As ModelState)
        ' The model must carry GUID in a form whose text parses as a GUID, because the Guid
        ' constructor throws otherwise.
        Dim recordGuid = New Guid(p_modelState.HashTable("GUID").ToString)
        ' A connection or transaction passed in the model replaces the instance's Connection or
        ' Transaction. Entries that are absent or Nothing leave the current values in place.
        If p_modelState.HashTable.Contains("DBConnection") Then
            If Not p_modelState.HashTable.Item("DBConnection") Is Nothing Then
                Connection = CType(p_modelState.HashTable.Item("DBConnection"), System.Data.Common.DbConnection)
            End If
        End If
        If p_modelState.HashTable.Contains("DBTransaction") Then
            If Not p_modelState.HashTable.Item("DBTransaction") Is Nothing Then
                Transaction = CType(p_modelState.HashTable.Item("DBTransaction"), System.Data.Common.DbTransaction)
            End If
        End If
        ' The display helper is built after the connection swap, so it receives the caller's
        ' connection and transaction.
        Dim displayHelper = New DisplayBuilderHelper(p_modelState, Transaction, Connection, m_settings)
        ' If the model holds an ambiguous-search group, it is passed through to the select;
        ' otherwise Nothing is passed.
        Dim customDropDownSearchGroup As Group = DoAction_GetAmbiguousSearchIfFound(p_modelState)
        Dim ds = DoSelectWO_Execute(recordGuid, displayHelper, p_modelState, m_settings.PrimaryKeyName, customDropDownSearchGroup)
        ' The result replaces any DataSet entry already in the model, before the assignment
        ' properties for the same record are added.
        p_modelState.HashTable("DataSet") = ds
        DoSelect_AddAssignmentPropertiesToModelState(p_modelState, recordGuid)
    End Sub
    ''' <summary>
    ''' Wraps DoSelect_Execute with the fixed InsertForWorkOrders display key. The primary key field
    ''' defaults to GUID when not given.
    ''' </summary>
    Private Function DoSelectWO_Execute( _
        ByVal recordGuid As Guid, _
        ByVal displayHelper As DisplayBuilderHelper, _
        ByVal p_modelState As ModelState, _
        Optional ByVal primaryKeyField As String = "GUID", _
        Optional ByVal customDropDownSearchGroup As Group = Nothing) As System.Data.DataSet
        Return DoSelect_Execute("Subscribers.InsertUpdate.InsertForWorkOrders", recordGuid, displayHelper, p_modelState, primaryKeyField, customDropDownSearchGroup)
    End Function

    ''' <summary>
    ''' Prepares the insert form. For imported data, it turns four lookup columns into plain columns
    ''' so they are no longer treated as drop-downs.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
        ' The base runs first. The code below expects the model's DataSet to exist afterwards and
        ' to hold the SubscriberBillingAccountView table.
        MyBase.DoInsertBegin(p_modelState)

        'SD 17100
        If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
            ' Only the presence of the ImportExternalData.IsCaller key is tested, not its value.
            ' The affected fields are SubDomainGuid, SubPriorityGUID, SubSupportRmGUID and
            ' NetworkServiceId.
            Dim tableList = {SubscriberMain.Fields.SubDomainGuid.ToString, SubscriberMain.Fields.SubPriorityGUID.ToString, _
                             SubscriberMain.Fields.SubSupportRmGUID.ToString, SubscriberMain.Fields.NetworkServiceId.ToString()}

            With CType(p_modelState.HashTable("DataSet"), DataSet).Tables

                ' For each field, the drop-down table named by DropDownTableName is removed, then
                ' the matching SubscriberBillingAccountView column is flagged as not a drop-down.
                ' Remove throws ArgumentException when a named table is absent, so all four
                ' drop-down tables must be present.
                For Each table In tableList
                    .Remove(Common.Display.Properties.DropDownTableName(table))
                    Common.Display.Properties.ColumnIsDropdown(.Item("SubscriberBillingAccountView").Columns(table)) = False 'Here we need to remove the columns before setting the UI
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Updates a subscriber, then brings the billing account link in line with the row's
    ''' BillingAccountGUID, and may send the portal authorization email.
    ''' </summary>
    Protected Overloads Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        Dim oldAccountGUID, newAccountGUID As Guid
        Dim view As New SubscriberBillingAccountView
        ' The assignment type is placed in the model before the base update runs, so that update
        ' sees the subscriber item type.
        p_modelState.HashTable(Common.Schema.BilledAssignment.Fields.AssignType.ToString) = Unique.DTO.Table.BilledAssignment.ItemType.Subscriber
        MyBase.DoUpdate(p_modelState)
        ' Runs after the base update, working from the subscriber data already in the model.
        SyncUserLookupReference.UpdateFromSubscriberMainDatasetInModel(p_modelState)
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        Dim dt As DataTable = ds.Tables(view.ViewName)
        ' Only the first row is used, so the view table must hold at least one row or Rows(0)
        ' throws.
        Dim dr As DataRow = dt.Rows(0)
        ' BillingAccountGUID is the billing account and GUID is the subscriber. Despite the variable
        ' names, oldAccountGUID is passed as the account and newAccountGUID as the subscriber.
        If Not dr(view.Fn(SubscriberBillingAccountView.Fields.BillingAccountGUID)) Is DBNull.Value Then
            ' Example: the row has account A and subscriber S. If S is linked to B, the link moves
            ' to A. If A is already linked to another subscriber, the update fails with the
            ' already-assigned message. Any failure is rethrown as UniqueException carrying only
            ' the original message.
            oldAccountGUID = dr(view.Fn(SubscriberBillingAccountView.Fields.BillingAccountGUID))
            newAccountGUID = dr(view.Fn(SubscriberBillingAccountView.Fields.GUID))
            Try
                ProcessSubAcctAssoc(oldAccountGUID, newAccountGUID)
            Catch ex As Exception
                Throw New UniqueException(ex.Message)
            End Try
        Else
            ' With no account, Guid.Empty makes ProcessSubAcctAssoc delete every link row of the
            ' subscriber, unless a row pairing the subscriber with an empty account GUID exists.
            ' Errors on this branch are not wrapped.
            newAccountGUID = dr(view.Fn(SubscriberBillingAccountView.Fields.GUID))
            oldAccountGUID = Guid.Empty
            ProcessSubAcctAssoc(oldAccountGUID, newAccountGUID)
            ' The privilege object's email address is refreshed from the row only on this branch.
            m_UserPrivs.EmailAddress = IsItDBNull.GetString(dr(view.Fn(SubscriberBillingAccountView.Fields.Email_Address)))
        End If

        ' The subscriber GUID read from the row is what the email routine receives.
        TryToSendPortalAccessEmail(p_modelState, dr, newAccountGUID)
    End Sub

    ''' <summary>
    ''' Sends the portal registration authorized email only when the authorized flag changed in this
    ''' edit and is now set. Both Original and Current values are read, so the row must have an
    ''' Original version, as rows that were loaded and then edited do.
    ''' </summary>
    Public Shared Sub TryToSendPortalAccessEmail(model As ModelState, row As DataRow, subGuid As Guid)
        Const f_PortalAccess = SubscriberBillingAccountView.Fields.Authorized
        Dim originalPortalAccess = ConvHelper.TryBoolean(row(f_PortalAccess.ToString, DataRowVersion.Original), False)
        Dim newPortalAccess = ConvHelper.TryBoolean(row(f_PortalAccess.ToString, DataRowVersion.Current), False)

        Const f_IsAuthorized = SubscriberBillingAccountView.Fields.Authorized
        Dim originalIsAuthorized = ConvHelper.TryBoolean(row(f_IsAuthorized.ToString, DataRowVersion.Original), False)
        Dim newIsAuthorized = ConvHelper.TryBoolean(row(f_IsAuthorized.ToString, DataRowVersion.Current), False)

        ' Both constants name the Authorized field, so changed is True exactly when its original
        ' and current values differ. Example: original False and current True give changed True
        ' and newIsAuthorized True, so the email goes out. Original True and current False pass
        ' the first check but return at the second.
        Dim changed As Boolean = Not (originalIsAuthorized.Equals(newIsAuthorized) AndAlso originalPortalAccess.Equals(newPortalAccess))

        If Not changed Then Return
        If Not newIsAuthorized Then Return

        Dim email As New EmailWorkOrder
        ' No second argument is passed; the subscriber is identified only by subGuid.
        email.NewPortalRegistrationAuthorizedEmail(model, Nothing, subGuid)
    End Sub

    ''' <summary>
    ''' Unlike DoUpdate, an insert creates a link only when BillingAccountGUID is set, never clears one,
    ''' and sends no portal email.
    ''' </summary>
    Protected Overloads Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        Dim view As New SubscriberBillingAccountView
        ' The base insert runs first. The subscriber GUID used for the link is read from the row
        ' afterwards.
        MyBase.DoInsert(p_modelState)
        SyncUserLookupReference.UpdateFromSubscriberMainDatasetInModel(p_modelState)
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        Dim dt As DataTable = ds.Tables(view.ViewName)
        Dim oldAccountGUID, newAccountGUID As Guid
        ' A missing view table skips the link step entirely. A present one must hold at least one
        ' row.
        If dt IsNot Nothing Then
            ' Example: new subscriber S with BillingAccountGUID A. If A is free, S has no link
            ' yet, so a row (A, S) is inserted. If A is linked elsewhere, the already-assigned
            ' exception is raised after the base insert has already run.
            If Not dt.Rows(0)(view.FN(SubscriberBillingAccountView.Fields.BillingAccountGUID)) Is DBNull.Value Then
                oldAccountGUID = dt.Rows(0)(view.FN(SubscriberBillingAccountView.Fields.BillingAccountGUID))
                newAccountGUID = dt.Rows(0)(view.FN(SubscriberBillingAccountView.Fields.GUID))
                Try
                    ProcessSubAcctAssoc(oldAccountGUID, newAccountGUID)
                Catch ex As Exception
                    Throw New UniqueException(ex.Message)
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects a subscriber either by user name or by a GUID given directly. The chosen GUID is
    ''' added to the model as GUID before the base select runs.
    ''' </summary>
    Private Sub Do_SelectSubscriberByUserName(ByVal p_modelState As ModelState)
        Dim vSubscriberName As String
        Dim subGuid As Guid
        If p_modelState.HashTable.Contains("SubscriberName") Then
            vSubscriberName = p_modelState.HashTable("SubscriberName").ToString
            ' An unknown user name yields Guid.Empty from the returned SubInfo.
            subGuid = GetSubIDFromUserName(vSubscriberName).SubGuid
        Else
            ' Without SubscriberName, the model must carry SubscriberGUID, and the value is
            ' converted implicitly to Guid.
            subGuid = p_modelState.HashTable("SubscriberGUID")
        End If
        p_modelState.HashTable.Add("GUID", subGuid)
        MyBase.DoSelect(p_modelState)
    End Sub

    ''' <summary>
    ''' Calls the base DoInsertBegin directly, so the imported-data column handling in this class's
    ''' override does not run for portal callers. The portal privileges are set first, so the base
    ''' works with them.
    ''' </summary>
    Friend Sub DoInsertBeginFromPortal(ByVal p_modelState As ModelState, ByVal p_privs As Common.Privileges)
        m_UserPrivs = p_privs
        MyBase.DoInsertBegin(p_modelState)
    End Sub

    ''' <summary>
    ''' Sets the portal caller's privileges, then inserts as DoInsert does for a client caller.
    ''' </summary>
    Friend Sub DoInsertFromPortal(ByVal p_modelState As ModelState, ByVal p_privs As Common.Privileges)
        m_UserPrivs = p_privs
        DoInsert(p_modelState)
    End Sub

    ''' <summary>
    ''' Keeps the billing account link table consistent for one subscriber. If the exact pair
    ''' already exists, nothing happens. A non-empty account already linked to someone else throws.
    ''' Otherwise the subscriber's existing link is repointed, or a new one is inserted. An empty
    ''' account deletes all of the subscriber's links.
    ''' </summary>
    Private Sub ProcessSubAcctAssoc(ByVal acctGUID As Guid, ByVal subGUID As Guid)
        If Not AssociationSet(acctGUID, subGUID) Then
            If acctGUID <> Guid.Empty Then
                ' The pair check above has already failed, so any row for this account belongs to
                ' a different subscriber. Through this path, one account is linked to at most one
                ' subscriber.
                If AccountAssigned(acctGUID) Then
                    Throw New UniqueException("Account is already assigned, choose another.")
                End If
                ' Example: if S is linked to B and A is unassigned, S's row is updated to A. If S
                ' has no row, (A, S) is inserted.
                If SubscriberAssigned(subGUID) Then
                    ChangeSubAcctAssignment(subGUID, acctGUID)
                Else
                    AddSubAcctAssignment(subGUID, acctGUID)
                End If
            Else
                DeleteSubAcctAssignment(subGUID)
            End If
        End If
    End Sub

    '^b 740 Set Editor-Must allow user to delete old subscribers.
    '-----------------------------------------------------------------
    Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
        ' Before the base delete, every SetMain row referencing the subscriber has its
        ' SubscriberGUID set to DBNull and is saved, so no set keeps pointing at the removed
        ' subscriber.
        Dim mSetMain As New Common.Schema.SetMain
        Dim subGuid As Guid = GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))
        Dim fSubGuid As New Unique.Utilities.Search.SearchItem(mSetMain.Fn(Common.Schema.SetMain.Fields.SubscriberGUID), Unique.Utilities.Search.Operative.Equal, subGuid)
        ' check if the subscriber being deleted is assigned to a Unique.WOGen.Set, if so set is set to NULL
        Dim dt As DataTable = DoSelectWithoutDisplay(mSetMain.TableName, fSubGuid, True)

        ' The save is skipped when no set references the subscriber.
        If dt.Rows.Count > 0 Then
            For Each row As DataRow In dt.Rows
                row(mSetMain.Fn(Common.Schema.SetMain.Fields.SubscriberGUID)) = System.DBNull.Value
            Next row

            DoUpdateWithoutDisplay(dt)
        End If
        ' The base delete runs only after the set rows are saved. If that save throws, the
        ' subscriber is not deleted.
        MyBase.DoDelete(p_ModelState)
    End Sub

    ''' <summary>
    ''' Deletes every association row for the subscriber. Zero affected rows is not treated as an
    ''' error here, unlike in the change and insert helpers.
    ''' </summary>
    Private Sub DeleteSubAcctAssignment(ByVal subGUID As Guid)
        Dim ds As DataSet = New DataSet
        Dim dao As DAOHelper = New DAOHelper()
        Dim AcctSubscriberAssoc As New Common.Schema.BillingAccountSubscriberAssoc
        Dim m_DataAdapter As System.Data.Common.DbDataAdapter = dao.GetAdapterWithCommandBuilder()
        Dim conn As System.Data.Common.DbConnection = dao.DB.CreateConnection()
        Dim builder = New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("DELETE FROM  " & AcctSubscriberAssoc.TableName)
        builder.AddRawSQLText(" WHERE (")
        builder.AddSQLExpression(AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID), "=", subGUID, DbType.Guid)
        builder.AddRawSQLText(") ")
        Dim command As System.Data.Common.DbCommand = builder.BuildDbCommand
        dao.DB.ExecuteNonQuery(command)
        Return
    End Sub

    ''' <summary>
    ''' Repoints the subscriber's existing link row to another account. ProcessSubAcctAssoc calls it
    ''' only after SubscriberAssigned found a row, so zero affected rows means that row was gone by
    ''' the time of the update, and this is reported as a failure.
    ''' </summary>
    Private Sub ChangeSubAcctAssignment(ByVal subGUID As Guid, ByVal acctGUID As Guid)
        Dim ds As DataSet = New DataSet
        Dim dao As DAOHelper = New DAOHelper()
        Dim AcctSubscriberAssoc As New Common.Schema.BillingAccountSubscriberAssoc
        Dim m_DataAdapter As System.Data.Common.DbDataAdapter = dao.GetAdapterWithCommandBuilder()
        Dim conn As System.Data.Common.DbConnection = dao.DB.CreateConnection()
        Dim builder = New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("UPDATE " & AcctSubscriberAssoc.TableName)
        builder.AddRawSQLText(" SET ")
        builder.AddSQLExpression(AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), "=", acctGUID, DbType.Guid)
        builder.AddRawSQLText(" WHERE (")
        builder.AddSQLExpression(AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID), "=", subGUID, DbType.Guid)
        builder.AddRawSQLText(") ")
        Dim command As System.Data.Common.DbCommand = builder.BuildDbCommand
        Dim returnValue = dao.DB.ExecuteNonQuery(command)
        ' The affected row count is tested, and zero raises the failure message.
        If returnValue = 0 Then
            Throw New UniqueException("Subscriber account association table update failed. Contact your system administrator.")
        Else
            Return
        End If
    End Sub

    ''' <summary>
    ''' Inserts a new (account, subscriber) link row. Both GUIDs are written into the statement as
    ''' quoted text in their standard hyphenated form, rather than through AddSQLExpression.
    ''' </summary>
    Private Sub AddSubAcctAssignment(ByVal subGUID As Guid, ByVal acctGUID As Guid)
        Dim ds As DataSet = New DataSet
        Dim dao As DAOHelper = New DAOHelper()
        Dim AcctSubscriberAssoc As New Common.Schema.BillingAccountSubscriberAssoc
        Dim m_DataAdapter As System.Data.Common.DbDataAdapter = dao.GetAdapterWithCommandBuilder()
        Dim conn As System.Data.Common.DbConnection = dao.DB.CreateConnection()
        Dim builder = New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("INSERT INTO " & AcctSubscriberAssoc.TableName)
        builder.AddRawSQLText(" (" & AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID))
        builder.AddRawSQLText(", " & AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID) & ") VALUES (")
        builder.AddRawSQLText("'" & acctGUID.ToString & "', '" & subGUID.ToString & "')")
        Dim command As System.Data.Common.DbCommand = builder.BuildDbCommand
        Dim returnValue = dao.DB.ExecuteNonQuery(command)
        ' As with the change helper, zero affected rows is treated as failure.
        If returnValue = 0 Then
            Throw New UniqueException("Subscriber account association table insert failed. Contact your system administrator.")
        Else
            Return
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the subscriber has at least one link row, for any account.
    ''' </summary>
    Private Function SubscriberAssigned(ByVal subGUID As Guid) As Boolean
        Dim ds As DataSet = New DataSet
        Dim dao As DAOHelper = New DAOHelper()
        Dim AcctSubscriberAssoc As New Common.Schema.BillingAccountSubscriberAssoc
        Dim m_DataAdapter As System.Data.Common.DbDataAdapter = dao.GetAdapterWithCommandBuilder()
        Dim conn As System.Data.Common.DbConnection = dao.DB.CreateConnection()
        Dim builder = New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("Select * FROM " & AcctSubscriberAssoc.TableName)
        builder.AddRawSQLText(" WHERE (")
        builder.AddSQLExpression(AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID), "=", subGUID, DbType.Guid)
        builder.AddRawSQLText(") ")
        ' DbDataAdapter.Fill opens the closed connection for the call and closes it again, which
        ' is why the connection is never opened here explicitly.
        m_DataAdapter.SelectCommand = builder.BuildDbCommand
        m_DataAdapter.SelectCommand.Connection = conn
        m_DataAdapter.Fill(ds)
        ' Only the row count matters. Every column is fetched, but none is read.
        If ds.Tables(0).Rows.Count > 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Returns True when any subscriber is linked to the account.
    ''' </summary>
    Private Function AccountAssigned(ByVal acctGUID As Guid) As Boolean
        Dim ds As DataSet = New DataSet
        Dim dao As DAOHelper = New DAOHelper()
        Dim AcctSubscriberAssoc As New Common.Schema.BillingAccountSubscriberAssoc
        Dim m_DataAdapter As System.Data.Common.DbDataAdapter = dao.GetAdapterWithCommandBuilder()
        Dim conn As System.Data.Common.DbConnection = dao.DB.CreateConnection()
        Dim builder = New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("Select * FROM " & AcctSubscriberAssoc.TableName)
        builder.AddRawSQLText(" WHERE (")
        builder.AddSQLExpression(AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), "=", acctGUID, DbType.Guid)
        builder.AddRawSQLText(") ")
        m_DataAdapter.SelectCommand = builder.BuildDbCommand
        m_DataAdapter.SelectCommand.Connection = conn
        m_DataAdapter.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Returns True only when the exact account and subscriber pair already has a row. Both
    ''' conditions are joined with AND inside one parenthesised WHERE.
    ''' </summary>
    Private Function AssociationSet(ByVal acctGUID As Guid, ByVal subGUID As Guid) As Boolean

        Dim ds As DataSet = New DataSet
        Dim dao As DAOHelper = New DAOHelper()
        Dim AcctSubscriberAssoc As New Common.Schema.BillingAccountSubscriberAssoc
        Dim m_DataAdapter As System.Data.Common.DbDataAdapter = dao.GetAdapterWithCommandBuilder()
        Dim conn As System.Data.Common.DbConnection = dao.DB.CreateConnection()
        Dim builder = New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("Select * FROM " & AcctSubscriberAssoc.TableName)
        builder.AddRawSQLText(" WHERE (")
        builder.AddSQLExpression(AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), "=", acctGUID, DbType.Guid)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(AcctSubscriberAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID), "=", subGUID, DbType.Guid)
        builder.AddRawSQLText(") ")
        m_DataAdapter.SelectCommand = builder.BuildDbCommand
        m_DataAdapter.SelectCommand.Connection = conn
        m_DataAdapter.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Looks up a subscriber by user name. If several rows share the name, the first one wins. If
    ''' no row matches, the SubInfo keeps Guid.Empty and False.
    ''' </summary>
    Private Function GetSubIDFromUserName(ByVal subUserName As String) As SubInfo
        Dim dao As DAOHelper = New DAOHelper()
        Dim ds As New DataSet
        Dim SUBMain As New SubscriberMain
        Dim builder As System.Data.Common.DbCommand = GetSubIntoFromUserNameCommand(dao, subUserName)
        ds = dao.DB.ExecuteDataSet(builder)
        Dim subGUID As Guid
        Dim info As New SubInfo

        If ds.Tables(0).Rows.Count > 0 Then
            subGUID = ds.Tables(0).Rows(0).Item(SUBMain.Fn(SubscriberMain.Fields.GUID))
            info.SubGuid = subGUID
            ' The Is_Portal_Administrator value is converted implicitly to Boolean.
            info.IsPortalAdmin = ds.Tables(0).Rows(0).Item(SUBMain.Fn(SubscriberMain.Fields.Is_Portal_Administrator))
        Else
            ' database did not return a subscriber for the user name
        End If
        Return info
    End Function

    ''' <summary>
    ''' Builds a query for the GUID and Is_Portal_Administrator columns of the subscriber table
    ''' where User_Name equals the given name. The name is passed to AddSQLExpression as a String
    ''' value.
    ''' </summary>
    Private Function GetSubIntoFromUserNameCommand(ByVal daoHelper As DAOHelper, ByVal username As String) As System.Data.Common.DbCommand
        Dim SUBMain As New SubscriberMain
        Dim builder = New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("SELECT " & SUBMain.Fn(SubscriberMain.Fields.GUID) & "," & SUBMain.Fn(SubscriberMain.Fields.Is_Portal_Administrator))
        builder.AddRawSQLText(" FROM " & SUBMain.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(SUBMain.Fn(SubscriberMain.Fields.User_Name), "=", username, DbType.String)
        Return builder.BuildDbCommand

    End Function

    ''' <summary>
    ''' Returns a one-entry set holding the subscriber's site, in the same dictionary shape as the
    ''' manager privilege lookups.
    ''' </summary>
    Private Function GetSubscriberProfileSitePrivileges( _
        ByVal subscriberGuid As Guid) _
        As Collections.Generic.Dictionary(Of Guid, Guid)
        Dim siteGuid = GetSubscriberSiteGUID(subscriberGuid)
        Return GetSingleSitePrivileges(siteGuid)
    End Function

    ''' <summary>
    ''' The dictionary is used as a set, with each key mapping to itself. Example: site S gives {S:
    ''' S}.
    ''' </summary>
    Private Function GetSingleSitePrivileges(ByVal siteGuid As Guid) As Collections.Generic.Dictionary(Of Guid, Guid)
        Dim result As New Collections.Generic.Dictionary(Of Guid, Guid)
        result.Add(siteGuid, siteGuid)
        Return result
    End Function

    ''' <summary>
    ''' Reads the SiteGUID column of the subscriber record whose GUID column equals subscriberGuid,
    ''' converted through GuidHelper.ObjectToGuid.
    ''' </summary>
    Private Function GetSubscriberSiteGUID(ByVal subscriberGuid As Guid) As Guid
        Dim SUBMain As New SubscriberMain
        Return _
            GuidHelper.ObjectToGuid( _
                ExecuteScalarByRecord(SUBMain.TableName, _
                                      SUBMain.Fn(SubscriberMain.Fields.SiteGUID), _
                                      subscriberGuid, _
                                      "GUID")
            )
    End Function

    ''' <summary>
    ''' Shared lookup behind the manager privilege functions. It selects from tableName the rows
    ''' whose fnManagerGuid equals managerGuid, returns only the fnReturnLimitByGuid column, and
    ''' collects those GUIDs as a key-to-itself dictionary.
    ''' </summary>
    Private Function GetGenericManagerProfileLimitByPrivileges( _
        ByVal managerGuid As Guid, _
        ByVal tableName As String, _
        ByVal fnManagerGuid As String, _
        ByVal fnReturnLimitByGuid As String) As Collections.Generic.Dictionary(Of Guid, Guid)

        Dim result As New Collections.Generic.Dictionary(Of Guid, Guid)

        Dim managerItem As New Unique.Utilities.Search.Item( _
                        fnManagerGuid, _
                        "=", _
                        managerGuid, _
                        DbType.Guid)

        Dim returnDataTable As DataTable = _
            DoSelectWithoutDisplay(tableName, managerItem, False, , 0, fnReturnLimitByGuid)

        ' The column ordinal is found once and reused for every row.
        Dim ordinalReturnedGuid As Integer = returnDataTable.Columns(fnReturnLimitByGuid).Ordinal

        For Each row As DataRow In returnDataTable.Rows()
            ' DirectCast requires each value to be a boxed Guid, so a DBNull value throws
            ' InvalidCastException. Dictionary.Add throws ArgumentException if the same GUID
            ' appears in two rows. Example: manager M with sites S1 and S2 gives {S1: S1, S2: S2}.
            Dim returnedGuid = DirectCast(row.Item(ordinalReturnedGuid), Guid)
            result.Add(returnedGuid, returnedGuid)
        Next

        Return result
    End Function


    ''' <summary>
    ''' Returns the sites whose ResourceManagerGUID is the given manager, keyed by site GUID.
    ''' </summary>
    Private Function GetRMProfileSitePrivileges(ByVal resourceManagerGuid As Guid) As Collections.Generic.Dictionary(Of Guid, Guid)
        Dim SiteMain As New Common.Schema.Site

        Return _
            GetGenericManagerProfileLimitByPrivileges(resourceManagerGuid, _
                                                      SiteMain.TableName, _
                                                      SiteMain.Fn(Common.Schema.Site.Fields.ResourceManagerGUID), _
                                                      SiteMain.Fn(Common.Schema.Site.Fields.GUID))

    End Function

    ''' <summary>
    ''' Returns the organizations whose ResourceManagerGUID is the given manager, keyed by
    ''' organization GUID.
    ''' </summary>
    Private Function GetRMProfileOrgPrivileges(ByVal resourceManagerGuid As Guid) As Collections.Generic.Dictionary(Of Guid, Guid)
        Dim OrgData As New OrgData

        Return _
            GetGenericManagerProfileLimitByPrivileges(resourceManagerGuid, _
                                                      OrgData.TableName, _
                                                      OrgData.Fn(OrgData.Fields.ResourceManagerGUID), _
                                                      OrgData.Fn(OrgData.Fields.GUID))

    End Function


    ''' <summary>
    ''' Returns the sites linked to the supervising manager through SupervisingManagerSiteAssoc.
    ''' </summary>
    Private Function GetSupervisingManagerProfileSitePrivileges(ByVal supervisingManagerGuid As Guid) As Collections.Generic.Dictionary(Of Guid, Guid)
        Dim SuperUseraAssoc As New SupervisingManagerSiteAssoc

        Return _
            GetGenericManagerProfileLimitByPrivileges(supervisingManagerGuid, _
                                                      SuperUseraAssoc.TableName, _
                                                      SuperUseraAssoc.Fn(SupervisingManagerSiteAssoc.Fields.SupervisingManagerGUID), _
                                                      SuperUseraAssoc.Fn(SupervisingManagerSiteAssoc.Fields.SiteGUID))
    End Function

    ''' <summary>
    ''' Returns the accounts directly linked to the given TCO through TCODirectAccountAssoc.
    ''' </summary>
    Private Function GetTCOProfileAccountPrivileges(ByVal TCOGuid As Guid) As Collections.Generic.Dictionary(Of Guid, Guid)
        Dim TCOAccountAssoc As New TCODirectAccountAssoc

        Return _
            GetGenericManagerProfileLimitByPrivileges(TCOGuid, _
                                                      TCOAccountAssoc.TableName, _
                                                      TCOAccountAssoc.Fn(TCODirectAccountAssoc.Fields.TCOGUID), _
                                                      TCOAccountAssoc.Fn(TCODirectAccountAssoc.Fields.AccountGUID))

    End Function

    ''' <summary>
    ''' Returns the organizations linked to the supervising manager through
    ''' SupervisingManagerOrgAssoc.
    ''' </summary>
    Private Function GetSupervisingManagerProfileOrgPrivileges(ByVal supervisingManagerGuid As Guid) As Collections.Generic.Dictionary(Of Guid, Guid)
        Dim SuperUseraAssoc As New SupervisingManagerOrgAssoc

        Return _
            GetGenericManagerProfileLimitByPrivileges(supervisingManagerGuid, _
                                                      SuperUseraAssoc.TableName, _
                                                      SuperUseraAssoc.Fn(SupervisingManagerOrgAssoc.Fields.SupervisingManagerGUID), _
                                                      SuperUseraAssoc.Fn(SupervisingManagerOrgAssoc.Fields.OrgGUID))
    End Function

    ''' <summary>
    ''' Returns the accounts directly linked to the supervising manager through
    ''' SupervisingManagerDirectAccountAssoc.
    ''' </summary>
    Private Function GetSupervisingManagerProfileAccountPrivileges(ByVal supervisingManagerGuid As Guid) As Collections.Generic.Dictionary(Of Guid, Guid)
        Dim SuperUserAcctAssoc As New SupervisingManagerDirectAccountAssoc

        Return _
            GetGenericManagerProfileLimitByPrivileges(supervisingManagerGuid, _
                                                      SuperUserAcctAssoc.TableName, _
                                                      SuperUserAcctAssoc.Fn(SupervisingManagerDirectAccountAssoc.Fields.SupervisingManagerGUID), _
                                                      SuperUserAcctAssoc.Fn(SupervisingManagerDirectAccountAssoc.Fields.AccountGUID))
    End Function

    ''' <summary>
    ''' Lists official subscribers with no TCO identity who are not disabled. The three conditions
    ''' are ANDed. Disabled matches either False or NULL, so a subscriber with no Disabled value
    ''' counts as enabled.
    ''' </summary>
    Private Sub Do_ListNonTCO(ByVal modelState As ModelState)
        Dim view As New SubscriberManagerAssocList

        Dim searchGroup = New Group(SearchOperator.AND)

        searchGroup.AddItemToSearch(New Item("TCOIdentityGUID", " IS ", System.DBNull.Value, DbType.Guid))

        Dim accountTypeDropdown As New Item("Account_Type", " = ", Unique.DTO.Table.SubscriberMain.AccountType.Official, DbType.Byte)
        searchGroup.AddItemToSearch(accountTypeDropdown)

        ' user supplied filter for SubscriberDisabled is only applicable to this view.
        Dim disabledStatus = New Group(SearchOperator.OR)
        disabledStatus.AddItemToSearch(New Item("Disabled", "=", False, DbType.Boolean))
        disabledStatus.AddItemToSearch(New Item("Disabled", " IS ", System.DBNull.Value, DbType.Boolean))
        searchGroup.AddGroupToSearch(disabledStatus)


        Dim orderBy As String
        ' The order clause is derived from the model, with the class's default clause passed in
        ' alongside.
        orderBy = DoList_OrderByClause(modelState, DoList_OrderByClause())

        DoList(modelState, searchGroup, "Subscribers.List.WithAssoc", orderBy)
    End Sub

    ''' <summary>
    ''' Lists subscribers with no ResourceManagerIdentityGUID who are not disabled. Unlike
    ''' Do_ListNonTCO, it adds no account type condition.
    ''' </summary>
    Private Sub Do_ListNonRM(ByVal modelState As ModelState)
        Dim view As New SubscriberManagerAssocList

        ' The identity column name comes from the view's additional fields rather than from a
        ' literal.
        Dim RM_IdentityField As String = view.FnAdditional(SubscriberManagerAssocList.AdditionalFields.ResourceManagerIdentityGUID)

        Dim searchGroup = New Group(SearchOperator.AND)
        Dim group_rm = New Group(SearchOperator.OR)

        'Reference 05, {odd} Model model.rowFilter values do not get passed to the Data Access Object 
        'Such  id you supply a number as part of a row filter, your id get sets in the model as string
        'such that the model rowfiler values will be "1" instead of 1 if within a view.  This brings
        'about the conversion error witnessed within this ticket
        group_rm = New Group(SearchOperator.OR)
        group_rm.AddItemToSearch(New Item(RM_IdentityField, " IS ", System.DBNull.Value, DbType.Guid))
        searchGroup.AddGroupToSearch(group_rm)

        ' user supplied filter for SubscriberDisabled is only applicable to this view.
        Dim disabledStatus = New Group(SearchOperator.OR)
        disabledStatus.AddItemToSearch(New SearchItem("Disabled", Operative.Equal, False))
        disabledStatus.AddItemToSearch(New Item("Disabled", " IS ", System.DBNull.Value, DbType.Boolean))
        searchGroup.AddGroupToSearch(disabledStatus)

        Dim orderBy = DoList_OrderByClause(modelState, DoList_OrderByClause())
        DoList(modelState, searchGroup, "Subscribers.List.WithAssoc", orderBy)

    End Sub


    ''' <summary>
    ''' Uses the same display and sort as the two lists above, but with no filter at all.
    ''' </summary>
    Private Sub Do_ListWithTCOandRMAssoc(ByVal modelState As ModelState)
        Dim orderBy = DoList_OrderByClause(modelState, DoList_OrderByClause())

        DoList(modelState, "Subscribers.List.WithAssoc", Nothing, orderBy)

    End Sub


    ''' <summary>
    ''' Lists the subscribers of the site whose GUID is in the model. Errors are caught and stored
    ''' in the model's Exception property rather than thrown, so callers must check it. On failure,
    ''' no DataSet is added.
    ''' </summary>
    Private Sub Do_ListBySite(ByVal p_modelState As ModelState)
        Dim dvPreCodesList As DataSet
        Dim builder As System.Data.Common.DbCommand
        Try
            Dim dao As New DAOHelper
            builder = Me.GetListBySiteCommand(dao, p_modelState.HashTable("GUID"))
            dvPreCodesList = dao.DB.ExecuteDataSet(builder)
            Dim displayBuilder As DisplayBuilder = New DisplayBuilder(New DAOHelper(), String.Empty)
            ' Display properties are filled from the SubscriberMain schema using the current
            ' user's privileges, without building a display.
            displayBuilder.FillPropertiesWithoutDisplay(dvPreCodesList, New SubscriberMain, Nothing, Nothing, m_UserPrivs, p_modelState)
            p_modelState.HashTable.Add("DataSet", dvPreCodesList)
        Catch ex As Exception
            p_modelState.Exception = ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SELECT * on SubscriberMain filtered to rows whose SiteGUID equals siteGuid. The
    ''' assertion checks for Nothing only in debug builds.
    ''' </summary>
    Private Function GetListBySiteCommand(ByVal dao As DAOHelper, ByVal siteGuid As Object) As System.Data.Common.DbCommand
        Debug.Assert(siteGuid IsNot Nothing, "siteGuid = Nothing")
        Dim builder = New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("SELECT * FROM ")
        builder.AddRawSQLText("SubscriberMain")
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(Common.Schema.SubscriberMain.Fields.SiteGUID.ToString, "=", siteGuid, DbType.Guid)
        Return builder.BuildDbCommand
    End Function

    ''' <summary>
    ''' Resolves SubscriberName to a GUID and adds it as SubscriberGUID. An unknown name adds
    ''' Guid.Empty.
    ''' </summary>
    Private Sub Do_GetSubscriberID(ByVal p_modelState As ModelState)
        Dim userName As String = Convert.ToString(p_modelState.HashTable("SubscriberName"))
        Dim SubIntoFromUserNameInfo = GetSubIDFromUserName(userName)
        Dim subGuid = SubIntoFromUserNameInfo.SubGuid
        p_modelState.HashTable.Add("SubscriberGUID", subGuid)
    End Sub

    ''' <summary>
    ''' Loads the full SubscriberMain record for the SubscriberGUID in the model and stores it as
    ''' the model's DataSet, replacing any earlier entry.
    ''' </summary>
    Private Sub Do_OtherThanLoggedInSubscriberInfo(ByVal p_modelState As ModelState)
        Dim SUBMain As New SubscriberMain
        Dim subGuid As Guid = p_modelState.HashTable("SubscriberGUID")
        Dim ds As DataSet = New DataSet
        Dim dao As DAOHelper = New DAOHelper()
        Dim DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)
        DAOCommandBuilder.AddRawSQLText("SELECT * " & "FROM " & SUBMain.TableName & " WHERE ")
        DAOCommandBuilder.AddSQLExpression(SUBMain.Fn(SubscriberMain.Fields.GUID), "=", subGuid, DbType.Guid)
        Dim command As System.Data.Common.DbCommand = DAOCommandBuilder.BuildDbCommand
        ds = dao.DB.ExecuteDataSet(command)
        ' The first table is renamed to the schema's table name, so callers can find it by that
        ' name.
        ds.Tables(0).TableName = SUBMain.TableName
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Removes every billing account link of the subscriber. Nothing is written back to the model,
    ''' and no row count is checked.
    ''' </summary>
    Private Sub Do_RemoveAccountFromSubscriber(ByVal p_modelState As ModelState)
        Dim BillAcctSubAssoc As New Common.Schema.BillingAccountSubscriberAssoc
        Dim subGuid As Guid = p_modelState.HashTable("SubscriberGUID")
        Dim dao As DAOHelper = New DAOHelper()
        Dim DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)
        DAOCommandBuilder.AddRawSQLText("DELETE FROM " & BillAcctSubAssoc.TableName & " WHERE ")
        DAOCommandBuilder.AddSQLExpression(BillAcctSubAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID), "=", subGuid, DbType.Guid)
        Dim command As System.Data.Common.DbCommand = DAOCommandBuilder.BuildDbCommand
        dao.DB.ExecuteNonQuery(command)
    End Sub

    ''' <summary>
    ''' Loads the subscriber's row from SubscriberBillingAccountView, the same view that DoUpdate
    ''' reads its billing account fields from.
    ''' </summary>
    Private Sub Do_GetLoggedInUserInfo(ByVal p_modelState As ModelState)
        Dim subGuid As Guid
        Dim SubBillingAcctView As New SubscriberBillingAccountView
        subGuid = New Guid(p_modelState.HashTable("SubscriberGUID").ToString)
        Dim ds As DataSet = New DataSet
        Dim dao As DAOHelper = New DAOHelper()
        Dim DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)
        DAOCommandBuilder.AddRawSQLText("SELECT * " & "FROM " & SubBillingAcctView.ViewName & " WHERE ")
        DAOCommandBuilder.AddSQLExpression(SubBillingAcctView.Fn(SubscriberBillingAccountView.Fields.GUID), "=", subGuid, DbType.Guid)
        Dim command As System.Data.Common.DbCommand = DAOCommandBuilder.BuildDbCommand
        ds = dao.DB.ExecuteDataSet(command)
        ' As above, the first table is renamed so it can be reached by the view name.
        ds.Tables(0).TableName = SubBillingAcctView.ViewName
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Returns a display name for the owner of the subscriber's account. Example: with no
    ''' TCOSubMain rows, OWNERNAME is the subscriber's last name, two spaces and first name, and
    ''' DataVALUE is Subscriber. With one or more rows, OWNERNAME is each linked organization name,
    ''' and DataVALUE is SM.
    ''' </summary>
    Private Sub Do_GetAccountOwnerInfo(ByVal p_modelState As ModelState)
        Dim subGuid As Guid = New Guid(p_modelState.HashTable("SubscriberGUID").ToString)
        Dim valueText As String
        Dim ds As DataSet = New DataSet
        Dim rowCount As Integer
        Dim dao As DAOHelper = New DAOHelper()

        rowCount = GetCountSM(dao, subGuid)

        If rowCount = 0 Then
            ds = GetSubscriberInfo(dao, subGuid)
            valueText = "Subscriber"
        Else
            ds = GetSMInfo(dao, subGuid)
            valueText = "SM"
        End If

        ' Neither key is added when the query returned no rows, so callers must test for DataSet
        ' before reading it.
        If ds.Tables(0).Rows.Count > 0 Then
            p_modelState.HashTable.Add("DataSet", ds)
            p_modelState.HashTable.Add("DataVALUE", valueText)
        End If

    End Sub

    ''' <summary>
    ''' Counts the TCOSubMain rows for the subscriber. The result only decides which owner query
    ''' runs.
    ''' </summary>
    Private Function GetCountSM(ByVal daoHelper As DAOHelper, ByVal subGUID As Guid) As Integer
        Dim tcoSubView As New TCOSubMain
        Dim DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        DAOCommandBuilder.AddRawSQLText(" SELECT COUNT(")
        DAOCommandBuilder.AddRawSQLText(tcoSubView.Fn(TCOSubMain.Fields.GUID, True) & ") ")
        DAOCommandBuilder.AddRawSQLText(" FROM " & tcoSubView.ViewName & " WHERE ")
        DAOCommandBuilder.AddSQLExpression(tcoSubView.Fn(TCOSubMain.Fields.SubscriberGUID, True), _
                                           "=", _
                                           tcoSubView.Fn(TCOSubMain.Fields.SubscriberGUID), _
                                           subGUID, _
                                           DbType.Guid, _
                                           True)
        ' need the use of Null Guid since it is populating the ID field of the subscriber
        Dim command As System.Data.Common.DbCommand = DAOCommandBuilder.BuildDbCommand
        ' Convert.ToInt32 turns the scalar COUNT result into an Integer.
        Dim count As Integer = System.Convert.ToInt32(daoHelper.DB.ExecuteScalar(command))
        Return count
    End Function

    ''' <summary>
    ''' Builds OWNERNAME in SQL as Last_Name + SPACE(2) + First_Name. Under default T-SQL settings,
    ''' the result is NULL if either name is NULL.
    ''' </summary>
    Private Function GetSubscriberInfo(ByVal daoHelper As DAOHelper, ByVal subGUID As Guid) As DataSet
        Dim SubscriberMain As New SubscriberMain
        Dim DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim command As System.Data.Common.DbCommand
        Dim daoDS As New DataSet
        DAOCommandBuilder.AddRawSQLText(" SELECT ")
        DAOCommandBuilder.AddRawSQLText(SubscriberMain.Fn(SubscriberMain.Fields.Last_Name, True))
        DAOCommandBuilder.AddRawSQLText(" + SPACE(2) + ")
        DAOCommandBuilder.AddRawSQLText(SubscriberMain.Fn(SubscriberMain.Fields.First_Name, True) & " AS OWNERNAME FROM ")
        DAOCommandBuilder.AddRawSQLText(SubscriberMain.TableName & " WHERE ")
        DAOCommandBuilder.AddSQLExpression(SubscriberMain.Fn(SubscriberMain.Fields.GUID, True), _
                                           " = ", SubscriberMain.Fn(SubscriberMain.Fields.GUID), _
                                           subGUID, _
                                           DbType.Guid, _
                                           True)
        ' need the use of Null Guid since it is populating the ID field of the subscriber
        command = DAOCommandBuilder.BuildDbCommand
        daoDS = daoHelper.DB.ExecuteDataSet(command)
        Return daoDS
    End Function

    ''' <summary>
    ''' Returns the organization names reached from the subscriber through TCOSubscribers, TCOMain
    ''' and OrgTCOAssoc. A subscriber under several such organizations yields several rows.
    ''' </summary>
    Private Function GetSMInfo(ByVal daoHelper As DAOHelper, ByVal subGUID As Guid) As DataSet
        Dim SubscriberMain As New SubscriberMain
        Dim TCOMain As New Common.Schema.TCOMain
        Dim OrgData As New OrgData
        Dim OrgLevel As New OrgLevel
        Dim OrgTCOAssooc As New Common.Schema.OrgTCOAssoc
        Dim tcoSubs As New TCOSubscribers
        Dim DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim command As System.Data.Common.DbCommand
        Dim daoDS As New DataSet
        DAOCommandBuilder.AddRawSQLText(" SELECT ")
        DAOCommandBuilder.AddRawSQLText(OrgData.Fn(OrgData.Fields.Organization_Name, True) & " AS OWNERNAME ")
        DAOCommandBuilder.AddRawSQLText("FROM ")
        DAOCommandBuilder.AddRawSQLText(Utilities.ADOMod.SQLLeftOuterJoin(OrgData.TableName, _
                                                         OrgData.Fn(OrgData.Fields.GUID), _
                                                         OrgTCOAssooc.TableName, _
                                                         OrgTCOAssooc.Fn(Common.Schema.OrgTCOAssoc.Fields.OrgGUID), _
                                                         True))
        DAOCommandBuilder.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(OrgTCOAssooc.TableName, _
                                                     OrgTCOAssooc.Fn(Common.Schema.OrgTCOAssoc.Fields.TCOGUID), _
                                                     Common.Schema.TCOMain.TblName, _
                                                     New Common.Schema.TCOMain().Fn(Common.Schema.TCOMain.Fields.GUID), _
                                                     True))
        DAOCommandBuilder.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(Common.Schema.TCOMain.TblName, _
                                                     New Common.Schema.TCOMain().Fn(Common.Schema.TCOMain.Fields.GUID), _
                                                     tcoSubs.TableName, _
                                                     tcoSubs.Fn(TCOSubscribers.Fields.TCOGUID)))
        ' The subscriber condition is added through a search group and
        ' AddWhereClauseFromSearchGroup, instead of a raw WHERE text.
        Dim foundSubGroup As New Group(SearchOperator.AND)
        foundSubGroup.AddItemToSearch(New Item(tcoSubs.Fn(TCOSubscribers.Fields.SubscriberGUID, True), _
                                               "=", _
                                               tcoSubs.Fn(TCOSubscribers.Fields.SubscriberGUID), _
                                               subGUID, _
                                               DbType.Guid))

        DAOCommandBuilder.AddWhereClauseFromSearchGroup(foundSubGroup, True)
        command = DAOCommandBuilder.BuildDbCommand

        daoDS = daoHelper.DB.ExecuteDataSet(command)
        Return daoDS
    End Function

    ''' <summary>
    ''' FromDate and ToDate are converted from their string form with CType, which parses using the
    ''' current culture.
    ''' </summary>
    Private Sub Do_GetSubscriberAccountInfo(ByVal modelState As ModelState)
        ' populates the subscriber accounts search for Billed Account History browse in portal.
        Dim dao As New DAOHelper
        Dim command As System.Data.Common.DbCommand
        Dim daoDS As New DataSet
        Dim subGuid As Guid
        subGuid = New Guid(modelState.HashTable("SubscriberGUID").ToString)
        Dim billFromDate As System.DateTime = CType(modelState.HashTable("FromDate").ToString, Date)
        Dim billToDate As System.DateTime = CType(modelState.HashTable("ToDate").ToString, Date)
        command = GetSubscriberAccountInfo(dao, subGuid, billFromDate, billToDate)
        daoDS = dao.DB.ExecuteDataSet(command)
        modelState.HashTable.Add("DataSet", daoDS)
    End Sub

    ''' <summary>
    ''' Selects distinct accounts with their billed subscriber charges and two memo amounts for one
    ''' subscriber and one billing period. Both dates must match exactly, and a row needs at least
    ''' one of the three amounts to be non-zero.
    ''' </summary>
    Private Function GetSubscriberAccountInfo(ByVal daoHelper As DAOHelper, ByVal subscriberGuid As Guid, ByVal billFromDate As System.DateTime, ByVal billToDate As System.DateTime) As System.Data.Common.DbCommand
        Dim DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim BillHistory As New BilledHistory
        Dim BillAcct As New Common.Schema.BillingAccount
        Dim BillAcctSubAssoc As New Common.Schema.BillingAccountSubscriberAssoc

        ' DISTINCT removes history rows that repeat the same account and amounts.
        DAOCommandBuilder.AddRawSQLText("SELECT DISTINCT ")
        DAOCommandBuilder.AddRawSQLText(BillAcct.Fn(Common.Schema.BillingAccount.Fields.GUID, True))
        DAOCommandBuilder.AddCommaToSQLText()
        DAOCommandBuilder.AddRawSQLText(BillAcct.Fn(Common.Schema.BillingAccount.Fields.ACCOUNT_NUMBER, True))
        DAOCommandBuilder.AddCommaToSQLText()
        DAOCommandBuilder.AddRawSQLText(BillHistory.Fn(BilledHistory.Fields.BilledSubscriberCharges, True))
        DAOCommandBuilder.AddCommaToSQLText()
        DAOCommandBuilder.AddRawSQLText(BillHistory.Fn(BilledHistory.Fields.BilledMemo1, True))
        DAOCommandBuilder.AddCommaToSQLText()
        DAOCommandBuilder.AddRawSQLText(BillHistory.Fn(BilledHistory.Fields.BilledMemo2, True))
        DAOCommandBuilder.AddRawSQLText(" FROM " & BillHistory.TableName)
        DAOCommandBuilder.AddRawSQLText(" INNER JOIN " & BillAcct.TableName & " ON ")
        DAOCommandBuilder.AddRawSQLText(BillHistory.Fn(BilledHistory.Fields.BillingAccountGUID, True) & " = " & _
                                        BillAcct.Fn(Common.Schema.BillingAccount.Fields.GUID, True))
        DAOCommandBuilder.AddRawSQLText(" INNER JOIN " & BillAcctSubAssoc.TableName & " ON ")
        DAOCommandBuilder.AddRawSQLText(BillAcct.Fn(Common.Schema.BillingAccount.Fields.GUID, True) & " = " & _
                                        BillAcctSubAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, True))

        ' Each date comparison wraps the parameter in a CONVERT call whose remaining text is
        ' appended right after the expression.
        DAOCommandBuilder.AddRawSQLText(" WHERE ")
        DAOCommandBuilder.AddSQLExpression(BillAcctSubAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID, True), _
                                           " = ", _
                                           BillAcctSubAssoc.Fn(Common.Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID), _
                                           subscriberGuid, _
                                           DbType.Guid, _
                                           True)

        DAOCommandBuilder.AddRawSQLText(" AND ")
        DAOCommandBuilder.AddSQLExpression(BillHistory.Fn(BilledHistory.Fields.Bill_From_Date, True), _
                                          " = CONVERT(DATETIME,", _
                                          BillHistory.Fn(BilledHistory.Fields.Bill_From_Date), _
                                          billFromDate, _
                                          DbType.DateTime, _
                                          True)
        DAOCommandBuilder.AddRawSQLText(" , 103) ")
        DAOCommandBuilder.AddRawSQLText(" AND ")
        DAOCommandBuilder.AddSQLExpression(BillHistory.Fn(BilledHistory.Fields.Bill_To_Date, True), _
                                           " = CONVERT(DATETIME,", _
                                           BillHistory.Fn(BilledHistory.Fields.Bill_To_Date), _
                                           billToDate, _
                                           DbType.DateTime, _
                                           True)
        DAOCommandBuilder.AddRawSQLText(" , 103) ")
        ' Example: charges 0, memo1 0 and memo2 12.50 keep the row, while all three at 0 drop it.
        ' A NULL amount never satisfies <> 0, so it counts as zero here.
        DAOCommandBuilder.AddRawSQLText(" AND (")
        DAOCommandBuilder.AddRawSQLText(BillHistory.Fn(BilledHistory.Fields.BilledSubscriberCharges, True) & " <> 0 ")
        DAOCommandBuilder.AddRawSQLText(" OR ")
        DAOCommandBuilder.AddRawSQLText(BillHistory.Fn(BilledHistory.Fields.BilledMemo1, True) & " <> 0 ")
        DAOCommandBuilder.AddRawSQLText(" OR ")
        DAOCommandBuilder.AddRawSQLText(BillHistory.Fn(BilledHistory.Fields.BilledMemo2, True) & " <> 0 )")
        Dim command As System.Data.Common.DbCommand = DAOCommandBuilder.BuildDbCommand
        Return command

    End Function

    ''' <summary>
    ''' Lists charge detail rows from PortalTCOTotalChargeDetail for the subscriber and the exact
    ''' billing period, with no explicit sort. Convert.ToDateTime parses the dates using the current
    ''' culture.
    ''' </summary>
    Private Sub Do_GetSubscriberManagerAccountInfo(ByVal p_modelState As ModelState)
        ' populates the subscriber manager accounts search for Billed Account History browse in portal.
        Dim subGuid As Guid
        subGuid = New Guid(p_modelState.HashTable("SubscriberGUID").ToString)
        Dim billFromDate As DateTime = Convert.ToDateTime(p_modelState.HashTable("FromDate").ToString)
        Dim billToDate As DateTime = Convert.ToDateTime(p_modelState.HashTable("ToDate").ToString)
        Dim schema = New Common.Schema.View.PortalTCOTotalChargeDetail
        Dim searchGroup = New Group(SearchOperator.AND)
        searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schema.Fn(Common.Schema.View.PortalTCOTotalChargeDetail.Fields.SubscriberGUID), "=", subGuid, DbType.Guid))
        searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schema.Fn(Common.Schema.View.PortalTCOTotalChargeDetail.Fields.Bill_From_Date), "=", billFromDate, DbType.DateTime))
        searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schema.Fn(Common.Schema.View.PortalTCOTotalChargeDetail.Fields.Bill_To_Date), "=", billToDate, DbType.DateTime))
        DoList(p_modelState, searchGroup, "PortalTCOTotalChargeDetail.List", String.Empty)
    End Sub

    ''' <summary>
    ''' Lists the set devices owned by the subscriber by delegating to SetMain, with the current
    ''' privileges and the SubscriberGuid ownership field.
    ''' </summary>
    Private Sub DoListSetDevices(ByVal p_modelState As ModelState)
        Dim schema As New SetMain
        schema.DoListByOwnership(p_modelState, m_UserPrivs, Common.Schema.View.SetDeviceByOwner.Fields.SubscriberGuid)
    End Sub

    ''' <summary>
    ''' Finds the TCO of the subscriber's organization and stores it as TCOGUID. Guid.Empty is
    ''' stored when the subscriber is not found, has no organization, or the organization has no
    ''' OrgTCOAssoc record.
    ''' </summary>
    Private Sub GetTCOGuidForSubscriber(ByVal p_modelState As ModelState)
        Dim subGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim tcoGuid As Guid = Guid.Empty
        Dim SUBMain As New SubscriberMain
        Dim dao As DAOHelper = New DAOHelper()
        Dim DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)
        DAOCommandBuilder.AddRawSQLText("SELECT * FROM ")
        DAOCommandBuilder.AddRawSQLText(SUBMain.TableName)
        DAOCommandBuilder.AddRawSQLText(" WHERE ")
        DAOCommandBuilder.AddSQLExpression(SUBMain.Fn(SubscriberMain.Fields.GUID), "=", subGuid, DbType.Guid)
        Dim command As System.Data.Common.DbCommand = DAOCommandBuilder.BuildDbCommand
        Dim tblSubscriberMain As DataTable = dao.FillDataTable(command, SUBMain.TableName)
        ' Exactly one subscriber row is required; zero or several rows leave tcoGuid empty.
        If tblSubscriberMain.Rows.Count = 1 Then
            Dim row As DataRow = tblSubscriberMain.Rows(0)
            Dim orgGuid = GuidHelper.ObjectToGuid(row(SUBMain.FN(SubscriberMain.Fields.OrganizationGUID)))
            If orgGuid <> Guid.Empty Then
                ' Reads TCOGUID from the OrgTCOAssoc record whose GUID column equals the
                ' organization GUID.
                tcoGuid = _
                    GuidHelper.ObjectToGuid( _
                        ExecuteScalarByRecord(dao, _
                                              "OrgTCOAssoc", _
                                              Common.Schema.OrgTCOAssoc.Fields.TCOGUID.ToString, _
                                              orgGuid, "GUID") _
                                            )
            End If
        End If
        p_modelState.HashTable("TCOGUID") = tcoGuid
    End Sub

    ''' <summary>
    ''' Makes two lookups: the subscriber's SiteGUID, then that site's ResourceManagerGUID, which is
    ''' stored in the model as RMGuid. The second lookup runs with whatever the first returns.
    ''' </summary>
    Private Sub GetRMGuidForSubscriber(ByVal p_modelState As ModelState)
        Dim subGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim dao As DAOHelper = New DAOHelper()
        Dim siteGuid As Guid
        siteGuid = GuidHelper.ObjectToGuid( _
            ExecuteScalarByRecord(dao, "SubscriberMain", _
                                  SubscriberMain.Fields.SiteGUID.ToString, subGuid, _
                                  "GUID") _
                )
        Dim rmGuid As Guid
        rmGuid = GuidHelper.ObjectToGuid( _
                    ExecuteScalarByRecord(dao, "Site", _
                                          Common.Schema.Site.Fields.ResourceManagerGUID.ToString, siteGuid, _
                                          "GUID") _
                                         )

        p_modelState.HashTable("RMGuid") = rmGuid
    End Sub

    ''' <summary>
    ''' Lists subscribers whose Account_Type equals the billing account type Individual_Subscriber,
    ''' compared as a Byte, using the standard list display.
    ''' </summary>
    Private Sub ListOfficial(ByVal p_modelState As ModelState)
        'SD 14473 Change to ListOfficial to use the Account_Type for filtering in lieu of using the TCO

        Dim grpFilter As New Group(SearchOperator.AND)
        Dim filterFieldName As String
        filterFieldName = SubscriberBillingAccountView.Fields.Account_Type.ToString()

        grpFilter.AddItemToSearch(New Item(filterFieldName, "=", Common.Schema.BillingAccount.Account_Type.Individual_Subscriber, DbType.Byte))

        Me.DoList(p_modelState, grpFilter, "Subscribers.List", Nothing)
    End Sub

    ''' <summary>
    ''' Same as ListOfficial, but for the Unofficial account type.
    ''' </summary>
    Private Sub ListUnofficial(ByVal p_modelState As ModelState)

        'SD 14473 Change to ListUnofficial to use the Account_Type for filtering in lieu of using the TCO

        Dim grpFilter As New Group(SearchOperator.AND)
        Dim filterFieldName As String = SubscriberBillingAccountView.Fields.Account_Type.ToString()

        grpFilter.AddItemToSearch(New Item(filterFieldName, "=", Common.Schema.BillingAccount.Account_Type.Unofficial, DbType.Byte))

        Me.DoList(p_modelState, grpFilter, "Subscribers.List", Nothing)
    End Sub

    ''' <summary>
    ''' Like ListUnofficial, but filters on the SubscriberUnofficialDetail field and uses its own
    ''' display key.
    ''' </summary>
    Private Sub ListUnofficialDetail(ByVal p_modelState As ModelState)

        'SD 14473 Change to ListUnofficialDetail to use the Account_Type for filtering in lieu of using the TCO

        Dim grpFilter As New Group(SearchOperator.AND)
        ' The view's Account_Type column is compared with the Unofficial account type.
        Dim filterFieldName As String = SubscriberUnofficialDetail.Fields.Account_Type.ToString()

        grpFilter.AddItemToSearch(New Item(filterFieldName, "=", Common.Schema.BillingAccount.Account_Type.Unofficial, DbType.Byte))

        Me.DoList(p_modelState, grpFilter, "Subscribers.List.ListUnofficialDetail", Nothing)
    End Sub

    Private Sub ListAccountCurrent(ByVal p_modelState As ModelState)
        ' A plain list with the ListAccountCurrent display key and no filter.
        Me.DoList(p_modelState, "Subscribers.List.ListAccountCurrent")
    End Sub

    Private Sub DoListProfile(ByVal p_modelState As ModelState)
        ' A plain list with the ListProfile display key, called on the base directly.
        MyBase.DoList(p_modelState, "Subscribers.List.ListProfile")
    End Sub

    Private Sub ListNotes(ByVal p_modelState As ModelState)
        ' The list is driven entirely by the SubscriberNotesView display list key.
        DoList(p_modelState, New Common.Display.Keys.SubscriberNotesView.DisplayList, True)
    End Sub

    Private Sub DoSpAccessRequest(ByVal p_modelState As ModelState)
        ' The list is driven entirely by the SpAccessRequest display list key.
        DoList(p_modelState, New Common.Display.Keys.SpAccessRequest.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Holds the result of a user name lookup. When no subscriber matches, both properties keep
    ''' their defaults, Guid.Empty and False.
    ''' </summary>
    Private Class SubInfo
        Property SubGuid As Guid
        Property IsPortalAdmin As Boolean
    End Class

End Class
