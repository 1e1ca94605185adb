' Provides data access for work centers and work flow custom fields on top of DAOBase. Each class
' builds its base configuration in a shared Settings function: the action keys, the display keys,
' the source schema and the sort fields. WorkCenter adds custom actions chosen by
' ModelState.ActionKey, and these pass data both ways through the ModelState hashtable under keys
' such as "WorkCenterGUID", "DataSet", "ReturnValue" and "BTO". When a delete fails with a
' database error, WorkCenter checks the association tables to decide whether to raise an in-use
' error instead. Its user list runs one query shape against two DTO tables and merges the results.
Option Strict On
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.DTO.Reflection
Imports Unique.CAIRS.DAO.DAOHelper
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Convert
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Model
Imports Unique.Framework.Security.Model
Imports Unique.Framework.Security.Data
Imports Unique.CoreBase.Root
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.Linq
Imports Unique.Framework.Core
Imports Unique.DTO

Public Class WorkCenter
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub
    ''' <summary>
    ''' Shared because it runs as the argument to MyBase.New, and VB allows no instance member to be
    ''' referenced before the base constructor call completes.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim daoSettings As DAOBaseHelper = New DAOBaseHelper("Work Center")
        daoSettings.PrimarySortField = Schema.WorkCenter.Fields.Work_Center_Name.ToString
        daoSettings.SourceSchema = New Schema.WorkCenter
        With daoSettings.Actions
            .SelectKey = Common.Actions.WorkCenter.Select
            .InsertBeginKey = Common.Actions.WorkCenter.InsertBegin
            .InsertKey = Common.Actions.WorkCenter.Insert
            .DeleteKey = Common.Actions.WorkCenter.Delete
            .UpdateKey = Common.Actions.WorkCenter.Update
            .ListKey = Common.Actions.WorkCenter.List
        End With
        With daoSettings.Displays
            .InsertUpdate = Common.Display.Keys.WorkCenter.InsertUpdate
            .List = Common.Display.Keys.WorkCenter.List
        End With
        Return daoSettings
    End Function

    ''' <summary>
    ''' Work order associations are checked first, then work flow associations, and either one
    ''' raises the same in-use error. If the work center is referenced by neither, the original
    ''' database exception is rethrown.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException, ByVal daoHelper As Unique.CAIRS.DAO.DAOHelper, ByVal deleteRecordGuid As System.Guid)
        If (WorkCenterInUse(daoHelper, deleteRecordGuid)) Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        ElseIf (WorkCenterInWorkFlow(daoHelper, deleteRecordGuid)) Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            Throw ex
        End If
    End Sub

    ''' <summary>
    ''' Asks RecordInUse whether any row of the work flow association table holds recordGuid in its
    ''' work center column.
    ''' </summary>
    Private Function WorkCenterInWorkFlow(ByVal helper As DAOHelper, ByVal recordGuid As System.Guid) As Boolean
        Dim schWorkFlowWorkCenterAssociation As New WorkFlowWorkCenterAssociation
        Return RecordInUse(helper, recordGuid, schWorkFlowWorkCenterAssociation.TableName, schWorkFlowWorkCenterAssociation.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID))
    End Function


    ''' <summary>
    ''' Same test as WorkCenterInWorkFlow, but against the work order association table.
    ''' </summary>
    Private Function WorkCenterInUse(ByVal helper As DAOHelper, ByVal recordGuid As System.Guid) As Boolean
        Dim schWorkOrderWorkCenterAssoc As New WorkOrderWorkCenterAssoc
        Return RecordInUse(helper, recordGuid, schWorkOrderWorkCenterAssoc.TableName, schWorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID))
    End Function

    ''' <summary>
    ''' Dispatches the custom action keys of this DAO; any other key throws, with the key formatted
    ''' into the InvalidAction resource message.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "WorkCenter.SelectProfileAssoc"
                Do_SelectWorkCenterProfile(p_modelState)
            Case "WorkCenter.UpdateProfileAssoc"
                Do_InsertUpdateProfileWorkAssociation(p_modelState)
            Case "WorkCenter.LIST.InUse"
                Do_CheckWorkCenterInUse(p_modelState)
            Case "WorkCenter.LIST.Users"
                Do_UserList(p_modelState)

            Case Else
                Throw New Exception(String.Format(My.Resources.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub
    ''' <summary>
    ''' Expects a Guid under "WorkCenterGUID" and returns every work flow association row for it as
    ''' a DataSet under "DataSet". A caller can test for rows to see whether the work center is used
    ''' by a work flow.
    ''' </summary>
    Private Sub Do_CheckWorkCenterInUse(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim schWorkCenterAssoc As New WorkFlowWorkCenterAssociation

        Dim ds As New DataSet
        Dim i As Integer
        Dim dataAdapter As DbDataAdapter = helper.GetAdapterWithCommandBuilder
        Dim connection As DbConnection = helper.DB.CreateConnection
        Dim workCenterGUID As Guid = DirectCast(p_modelState.HashTable("WorkCenterGUID"), Guid)

        ' Instantiate the command builder.
        Dim DBCmdBuilder As New DAOHelper.DAOCommandBuilder(helper)

        ' Set the SQL string to the command builder.
        DBCmdBuilder.AddRawSQLText("SELECT * ")
        DBCmdBuilder.AddRawSQLText(String.Concat(" FROM ", schWorkCenterAssoc.TableName))
        DBCmdBuilder.AddRawSQLText(" WHERE ")
        ' The column is qualified with the table name here, while Do_SelectWorkCenterProfile uses
        ' the bare column name.
        DBCmdBuilder.AddSQLExpression(String.Concat(schWorkCenterAssoc.TableName, ".", schWorkCenterAssoc.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID)), " = ", workCenterGUID, DbType.Guid)

        'Set the adapter to the command builder
        dataAdapter.SelectCommand = DBCmdBuilder.BuildDbCommand(True)

        'Assign the Select statement's connection to avoid any locking requirement
        dataAdapter.SelectCommand.Connection = connection

        ' DbDataAdapter.Fill opens the closed connection itself and closes it again once the rows
        ' are read.
        i = dataAdapter.Fill(ds)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub
    ''' <summary>
    ''' Returns the profile association rows of one work center as a DataSet under "DataSet", for
    ''' editing and later saving through WorkCenter.UpdateProfileAssoc.
    ''' </summary>
    Private Sub Do_SelectWorkCenterProfile(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim schProfileWorkCenterAssoc As New ProfileWorkCenterAssociation

        Dim ds As New DataSet
        Dim i As Integer
        Dim dataAdapter As DbDataAdapter = helper.GetAdapterWithCommandBuilder
        Dim connection As DbConnection = helper.DB.CreateConnection
        ' The Guid is looked up under the association table's column name, not under the literal
        ' "WorkCenterGUID" used by the other actions, so callers must use that column name as the
        ' key.
        Dim workCenterGUID As Guid = DirectCast(p_modelState.HashTable(schProfileWorkCenterAssoc.Fn(ProfileWorkCenterAssociation.Fields.WorkCenterGUID)), Guid)
        ' Instantiate the command builder.
        Dim DBCmdBuilder As New DAOHelper.DAOCommandBuilder(helper)

        ' Set the SQL string to the command builder.
        DBCmdBuilder.AddRawSQLText("SELECT * FROM " & schProfileWorkCenterAssoc.TableName)
        DBCmdBuilder.AddRawSQLText(" WHERE ")
        DBCmdBuilder.AddSQLExpression(schProfileWorkCenterAssoc.Fn(ProfileWorkCenterAssociation.Fields.WorkCenterGUID), " = ", workCenterGUID, DbType.Guid)

        'Set the adapter to the command builder
        dataAdapter.SelectCommand = DBCmdBuilder.BuildDbCommand(True)

        'Assign the Select statement's connection to avoid any locking requirement
        dataAdapter.SelectCommand.Connection = connection

        i = dataAdapter.Fill(ds)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub
    ''' <summary>
    ''' Saves an edited DataSet, usually the one from Do_SelectWorkCenterProfile, back to the
    ''' profile association table. The select has no WHERE clause and gives the adapter the table it
    ''' writes to. Nothing is sent when the DataSet has no pending changes.
    ''' </summary>
    Private Sub Do_InsertUpdateProfileWorkAssociation(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim DBCmdBuilder As New DAOHelper.DAOCommandBuilder(helper)
        Dim connection As DbConnection = helper.DB.CreateConnection
        Dim dataAdapter As DbDataAdapter = helper.GetAdapterWithCommandBuilder
        Dim schProfileWorkCenterAssoc As New ProfileWorkCenterAssociation

        Dim returnValue As Integer = 0
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        DBCmdBuilder.AddRawSQLText("SELECT * FROM " & schProfileWorkCenterAssoc.TableName)
        dataAdapter.SelectCommand = DBCmdBuilder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = connection

        If ds.HasChanges Then
            ' Passes the same DataSet object already held in ds. "ReturnValue" is added only when
            ' at least one row was affected, so callers must treat a missing key as zero.
            returnValue = dataAdapter.Update(DirectCast((p_modelState.HashTable("DataSet")), DataSet))
            If returnValue > 0 Then
                p_modelState.HashTable.Add("ReturnValue", returnValue)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps the user reference fields onto User_Main so LoadUserListByDTOType can query ordinary
    ''' users.
    ''' </summary>
    <TableOrView("User_Main")>
    Private Class DTOUserList
        Implements IDTOBase, IDTOUserReference

        Public Property GUID As Guid Implements IDTOUserReference.GUID
        Public Property FirstName As String Implements IDTOUserReference.FirstName
        Public Property LastName As String Implements IDTOUserReference.LastName
        Public Property UserName As String Implements IDTOUserReference.UserName
    End Class

    ''' <summary>
    ''' Has the same shape as DTOUserList but maps onto UserCertificate, so the same generic query
    ''' also finds certificate holders.
    ''' </summary>
    <TableOrView("UserCertificate")>
    Private Class DTOCertList
        Implements IDTOBase, IDTOUserReference

        Public Property GUID As Guid Implements IDTOUserReference.GUID
        Public Property FirstName As String Implements IDTOUserReference.FirstName
        Public Property LastName As String Implements IDTOUserReference.LastName
        Public Property UserName As String Implements IDTOUserReference.UserName
    End Class

    ''' <summary>
    ''' Builds and runs one query that joins the DTO table to user profile associations, then to
    ''' work center profile associations on ProfileGUID, and keeps users whose profile belongs to
    ''' workCenterGuid. schUserPriv supplies the privilege and disabled columns of the table being
    ''' queried.
    ''' </summary>
    Private Function LoadUserListByDTOType(Of DTOType As {New, IDTOBase, IDTOUserReference})(cnx As IConnectionManager, workCenterGuid As Guid, siteGuid As Guid, schUserPriv As IClsUserInfo) As IEnumerable(Of ModelUserDisplay)
        Dim schWorkCenterProfileAssoc As New ProfileWorkCenterAssociation()
        Dim schUserProfileAssoc As New UserProfileAssociation()
        Dim schUserSiteAssoc As New UserSiteAssociation()
        Dim schUserLookup As New UserLookup()
        Dim schUserMain As New User()
        Dim schLiteCert As New Schema.UserCertificate()


        ' DirectCast throws if cnx does not also implement IBuilderProvider and
        ' IExecutionProvider.
        Dim selectBuilder As ICommandBuilder = DirectCast(cnx, IBuilderProvider).CreateCommandBuilder()

        ' declare the table to be used
        Dim dtoTable As String = DirectCast(cnx, IExecutionProvider).ExecutionManager.GetDTOTableName(Of DTOType)(True)

        ' add the select statement
        selectBuilder.AddRawSQLText("SELECT DISTINCT ")

        ' return the list of fields
        Dim dtoFieldList As List(Of DAODataCommand.ISelectField) = DirectCast(cnx, IExecutionProvider).ExecutionManager.GetDTOFieldList(Of DTOType)()

        ' add the fields to command builder's field list
        selectBuilder.AddFieldsForSelectClause(dtoFieldList)

        selectBuilder.AddFromClause()
        selectBuilder.AddInnerJoin(
                 dtoTable,
                 "GUID",
                 schUserProfileAssoc.TableName,
                 schUserProfileAssoc.Fn(UserProfileAssociation.Fields.UserGUID),
                 True, Nothing, False)
        selectBuilder.AddInnerJoin(
                 schUserProfileAssoc.TableName,
                 schUserProfileAssoc.Fn(UserProfileAssociation.Fields.ProfileGUID),
                 schWorkCenterProfileAssoc.TableName,
                 schWorkCenterProfileAssoc.Fn(ProfileWorkCenterAssociation.Fields.ProfileGUID),
                 False, Nothing, False)

        ' A left outer join keeps users who have no site rows, so the administrator and
        ' not-limited-by-site branches below can still admit them.
        selectBuilder.AddLeftOuterJoin(
                 dtoTable,
                 "GUID",
                 schUserSiteAssoc.TableName,
                 schUserSiteAssoc.Fn(UserSiteAssociation.Fields.UserGUID),
                 False, Nothing, False)

        selectBuilder.AddInnerJoin(
             dtoTable,
             "GUID",
             schUserLookup.TableName,
             schUserLookup.Fn(UserLookup.Fields.GUID),
             False, Nothing, False)

        ' add the where clause
        selectBuilder.AddWhereClause()

        ' add the where criteria
        selectBuilder.AddSQLExpression(schWorkCenterProfileAssoc.Fn(ProfileWorkCenterAssociation.Fields.WorkCenterGUID, True), " = ", workCenterGuid, DbType.Guid)


        ' An empty siteGuid skips site filtering entirely. Otherwise a row passes when its site
        ' matches, or the user is a system administrator, or the user is not limited by site, and
        ' it must also pass ExcludeDisabledSearch. The parentheses keep those ORs from escaping
        ' the work center condition.
        If (siteGuid <> Guid.Empty) Then
            selectBuilder.AddAndClause()
            selectBuilder.AddRawSQLText("(")
            selectBuilder.AddSQLExpression(schUserSiteAssoc.Fn(UserSiteAssociation.Fields.SiteGUID, True), " = ", siteGuid, DbType.Guid)

            selectBuilder.AddOrClause()
            selectBuilder.AddSQLExpression(schUserPriv.FnIsSystemAdministrator(True), "=", True, DbType.Boolean)

            selectBuilder.AddOrClause()
            selectBuilder.AddSQLExpression(schUserPriv.FnLimitBySite(True), "=", False, DbType.Boolean)
            selectBuilder.AddRawSQLText(")")

            selectBuilder.AddAndClause()
            selectBuilder.AddSQLExpression(schUserPriv.ExcludeDisabledSearch())
        End If

        ' The disabled test is applied to whichever table the DTO maps to. A NULL Disabled value
        ' counts as enabled.
        If dtoTable = schUserMain.TableName Then
            selectBuilder.AddRawSQLText($" AND ({schUserMain.Fn(User.Fields.Disabled, True)} IS NULL OR {schUserMain.Fn(User.Fields.Disabled, True)} !=1) ")
        Else
            selectBuilder.AddRawSQLText($" AND ({schLiteCert.Fn(Schema.UserCertificate.Fields.Disabled, True)} IS NULL OR {schLiteCert.Fn(Schema.UserCertificate.Fields.Disabled, True)} !=1) ")
        End If

        ' execute the select query and return the results
        Dim lstDTO As List(Of DTOType) = DirectCast(cnx, IExecutionProvider).ExecutionManager.SelectAll(Of DTOType)(selectBuilder)

        ' The typed DTO list is first copied into an interface list so ModelUserDisplay.CopyList
        ' can accept either DTO type.
        Return ModelUserDisplay.CopyList(TransferToCompatibleUserReferenceList(lstDTO))
    End Function

    ''' <summary>
    ''' The list is sized from Count up front, and each item is added through its IDTOUserReference
    ''' interface.
    ''' </summary>
    Private Function TransferToCompatibleUserReferenceList(Of DTOType As {New, IDTOBase, IDTOUserReference})(lstDTO As IEnumerable(Of DTOType)) As IEnumerable(Of IDTOUserReference)
        Dim lstReferences As New List(Of IDTOUserReference)(lstDTO.Count)
        For Each refItem In lstDTO
            lstReferences.Add(refItem)
        Next
        Return lstReferences
    End Function
    ''' <summary>
    ''' Both queries share one connection opened without requiring a transaction. The users from
    ''' profiles and the certificate holders are merged by ModelUserDisplay.Combine.
    ''' </summary>
    Private Function LoadUserList(workCenterGuid As Guid, siteGuid As Guid) As IEnumerable(Of ModelUserDisplay)
        Dim lstReturn As IEnumerable(Of ModelUserDisplay)

        Using cnx = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.DoNotRequireTransaction, Nothing)
            ' DAO function for all users in the profile
            Dim lstUserProfiles = LoadUserListByDTOType(Of DTOUserList)(cnx, workCenterGuid, siteGuid, New User)
            Dim lstCertHolders = LoadUserListByDTOType(Of DTOCertList)(cnx, workCenterGuid, siteGuid, New Schema.UserCertificate)

            Dim lstCombined = ModelUserDisplay.Combine(lstUserProfiles, lstCertHolders)
            ' ToList forces the sort to run here, while the connection from the Using block is
            ' still open. The order is first name, then last name, then user name.
            lstReturn = lstCombined.OrderBy(Function(item) item.FirstName).ThenBy(Function(item) item.LastName).ThenBy(Function(item) item.UserName).ToList()
        End Using
        Return lstReturn
    End Function
    ''' <summary>
    ''' Reads the work center and an optional site from the hashtable and stores the combined user
    ''' list under "BTO".
    ''' </summary>
    Private Sub Do_UserList(p_modelState As ModelState)

        Dim workCenterGuid As Guid = DirectCast(p_modelState.HashTable("WorkCenterGUID"), Guid)
        ' Site_GUID goes through GuidHelper.ObjectToGuid rather than DirectCast. When that returns
        ' Guid.Empty, LoadUserListByDTOType applies no site filter.
        Dim siteGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("Site_GUID"))
        Dim lst = LoadUserList(workCenterGuid, siteGuid)

        p_modelState.HashTable("BTO") = lst

    End Sub
End Class


#Region "Work Order Field DAO"

''' <summary>
''' A DAO for work flow custom fields that relies entirely on DAOBase behaviour configured by
''' Settings.
''' </summary>
Public Class WorkFlowCustomField
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        ' The action keys come from a WorkFlowCustomField actions object passed to the
        ' constructor, not assigned one by one as in WorkCenter. Lists sort by field type and then
        ' by field name.
        Dim daoSettings As New DAOBaseHelper(New Actions.WorkFlowCustomField(), "Work Flow Custom Field")
        daoSettings.SourceSchema = New Schema.WorkFlowCustomField
        daoSettings.PrimarySortField = Schema.WorkFlowCustomField.Fields.Field_Type.ToString
        daoSettings.SecondarySortField = Schema.WorkFlowCustomField.Fields.Field_Name.ToString
        With daoSettings.Displays
            .InsertUpdate = Common.Display.Keys.WorkFlowCustomField.InsertUpdate
            .List = Common.Display.Keys.WorkFlowCustomField.List
        End With
        Return daoSettings
    End Function

    ''' <summary>
    ''' This DAO defines no custom action keys of its own, so every key is handed to the base
    ''' implementation.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)

        Select Case p_modelState.ActionKey

            Case Else

                Call MyBase.ManageCustomActionKey(p_modelState)

        End Select

    End Sub

End Class

#End Region
