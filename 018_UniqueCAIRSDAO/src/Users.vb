' Data access for user records, set up from a settings helper that is passed to the DAOBase
' constructor. Custom action keys in a ModelState go through ManageCustomActionKey to list
' variants, profile-association load and save, a name-to-GUID lookup and a user lookup repair.
' Each list variant swaps the list display name and then runs the base list. Insert and update run
' the base operation and then refresh the user lookup reference from the model. Delete removes a
' user's site, profile, org and settings rows and then the main row on one transaction, and
' afterwards clears that user's session; values move between steps through ModelState.HashTable
' keys such as "DataSet", "GUID" and "UserGUID".
Imports System.Data.SqlClient
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.DTO
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CoreBase.Root.DAOCore


Public Class Users
    Inherits DAOBase

#Region "Public DAOSettings Profile"
    ''' <summary>
    ''' Settings is called on each construction, so every instance gets its own helper, and later
    ''' changes to m_settings.Displays.List stay on that instance.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Sets sorting by user name, the source schema, the site and org association schemas with the
    ''' action names used to select and update them, and the display names for the list and
    ''' insert/update views.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim settingsHelper As DAOBaseHelper = New DAOBaseHelper(New Actions.Users, "Users")
        settingsHelper.PrimarySortField = Schema.User.Fields.User_Name.ToString
        settingsHelper.SourceSchema = New Schema.User

        settingsHelper.Actions.Site.AssociationSchema = New DTO.Table.UserSiteAssociation.SchemaName
        settingsHelper.Actions.Site.SelectSiteAssociation = "Users.SelectSiteAssoc"
        settingsHelper.Actions.Site.UpdateSiteAssociation = "Users.UpdateSiteAssoc"

        settingsHelper.Actions.Org.AssociationSchema = New Schema.UserOrgAssociation
        settingsHelper.Actions.Org.SelectOrgAssociation = "Users.SelectOrgAssoc"
        settingsHelper.Actions.Org.UpdateOrgAssociation = "Users.UpdateOrgAssoc"

        settingsHelper.Displays.List = "User.List"
        settingsHelper.Displays.InsertUpdate = "User.InsertUpdate"

        Return settingsHelper
    End Function
#End Region


#Region "CUD Operations"

    ''' <summary>
    ''' Keys are matched as exact strings. Any key not listed here goes to the base class, so the
    ''' standard actions still work.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "Users.INSERT.UserProfileAssociation.BEGIN"
                Do_UserProfInsertBegin(p_modelState)
            Case "Users.INSERT.UserProfileAssociation"
                Do_UserProfInsert(p_modelState)
            ' The resolved GUID is written back into p_modelState.HashTable for the caller to
            ' read.
            Case "Users.LIST.GETUSERBYGUIDBYNAME"
                Do_GetUserGUIDbyName(p_modelState)
            Case "Users.INSERT.SyncUserLookup"
                DoSyncUserLookup(p_modelState)
            Case "Users.LIST.WithProfile"
                Me.DoProfileList(p_modelState)
            Case "Users.LIST.WithSite"
                Me.DoSiteList(p_modelState)
            Case "Users.LIST.WithSiteAndProfile"
                Me.DoSiteAndProfileList(p_modelState)
            Case "Users.LIST.ActiveCairsUsers"
                Me.DoActiveCairsUsersList(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' The variant list methods overwrite m_settings.Displays.List. This override puts back
    ''' "User.List" first, so a plain list that follows, say, a WithProfile list on the same
    ''' instance does not reuse the profile display.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As ModelState)
        m_settings.Displays.List = "User.List"
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' The variants call MyBase.DoList directly rather than Me.DoList, because going through the
    ''' override would reset the display name they just set.
    ''' </summary>
    Private Sub DoProfileList(p_modelState As ModelState)
        m_settings.Displays.List = "User.List.withProfiles"
        MyBase.DoList(p_modelState)
    End Sub

    Private Sub DoSiteList(p_modelState As ModelState)
        m_settings.Displays.List = "User.List.withSites"
        MyBase.DoList(p_modelState)
    End Sub

    Private Sub DoSiteAndProfileList(p_modelState As ModelState)
        m_settings.Displays.List = "User.List.withSitesAndProfiles"
        MyBase.DoList(p_modelState)
    End Sub

    Private Sub DoActiveCairsUsersList(p_modelState As ModelState)
        m_settings.Displays.List = "ActiveCairsUsers.List"
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Runs the lookup repair through a new general DAO manager. Nothing is read from the model
    ''' state.
    ''' </summary>
    Private Sub DoSyncUserLookup(ByVal p_modelState As Utilities.ModelState)
        Dim syncLookupRef As CAIRS.Common.Helpers.DAOCore.Repair.Security.SyncUserLookupReference = New CAIRS.Common.Helpers.DAOCore.Repair.Security.SyncUserLookupReference(CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing))
        syncLookupRef.RunRepair()
    End Sub


    ''' <summary>
    ''' The lookup sync comes after the base insert, so it works from the dataset the insert has
    ''' just handled. If the base insert throws, no sync runs.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        MyBase.DoInsert(p_modelState)
        CAIRS.Common.Helpers.DAOCore.Repair.Security.SyncUserLookupReference.UpdateFromUserMainDatasetInModel(p_modelState)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        MyBase.DoUpdate(p_modelState)
        CAIRS.Common.Helpers.DAOCore.Repair.Security.SyncUserLookupReference.UpdateFromUserMainDatasetInModel(p_modelState)
    End Sub

    ''' <summary>
    ''' Takes the name from the Original version of the first dataset row when the model holds rows.
    ''' This gives the stored name even if the row was edited, and it still works when the row is
    ''' marked deleted, where reading the Current version would throw. Without a dataset it loads
    ''' the user by GUID and returns an empty string if none is found.
    ''' </summary>
    Private Function GetUserName(userGuid As Guid, p_modelState As Utilities.ModelState) As String
        Dim userName As String
        Dim ds As System.Data.DataSet = p_modelState.HashTable.Item("DataSet")
        If ADOMod.IsDatasetWithRows(ds) Then
            userName = StringManip.ObjectToString(ds.Tables(0).Rows(0).Item(Schema.User.Fields.User_Name.ToString, DataRowVersion.Original))
        Else
            Using usrMainLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.UserMain.DTOBasic)
                Dim usr As DTO.Table.UserMain.DTOBasic = usrMainLoader.TryLoadDataByGuid(userGuid)
                If usr IsNot Nothing Then
                    Return DirectCast(usr, DTO.Table.UserMain.DTOBasic).UserName
                Else
                    Return String.Empty
                End If
            End Using
        End If
        Return userName
    End Function

    ''' <summary>
    ''' The user name is read before anything is deleted, because once the UserMain row is gone the
    ''' GUID lookup in GetUserName would find nothing.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)
        Dim userGuid As Guid = GetDeletedUserGuidFromModel(p_ModelState)
        Dim username As String = GetUserName(userGuid, p_ModelState)
        ' All five deletes share mgr and its transaction. If any Delete throws, CommitTransaction
        ' is never reached and mgr is disposed without a commit.
        Using mgr As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.NewConnectionAndTranscation, Nothing)
            ' Related rows are deleted by their UserGUID column before the UserMain row itself,
            ' which is deleted last by its own GUID.
            Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.UserSiteAssociation.DTOBasic)(mgr, Nothing)
                cmd.SearchGuidFieldName = "UserGUID"
                cmd.Delete(userGuid)
            End Using

            Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.UserProfileAssoc.DTOBasic)(mgr, Nothing)
                cmd.SearchGuidFieldName = "UserGUID"
                cmd.Delete(userGuid)
            End Using

            Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.UserOrgAssociation.DTOBasic)(mgr, Nothing)
                cmd.SearchGuidFieldName = "UserGUID"
                cmd.Delete(userGuid)
            End Using

            Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.UserSettings.DTOBasic)(mgr, Nothing)
                cmd.SearchGuidFieldName = "UserGUID"
                cmd.Delete(userGuid)
            End Using

            Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteSingle(Of DTO.Table.UserMain.DTOBasic)(mgr, Nothing)
                cmd.Delete(userGuid)
            End Using
            mgr.CommitTransaction()
        End Using
        ' The session is cleared only after a successful commit, and only when a name was found.
        ' An empty name skips this step.
        If Not String.IsNullOrEmpty(username) Then
            Root.CoreManager.Value.Memory.Session.RemoveSession(username)
        End If
    End Sub

    ''' <summary>
    ''' A non-empty HashTable "GUID" takes precedence. Otherwise the GUID comes from the Original
    ''' version of the first dataset row. For example, with "GUID" missing and a dataset with no
    ''' rows, the first exception is thrown; with a row whose GUID converts to Guid.Empty, the
    ''' second one is thrown.
    ''' </summary>
    Private Function GetDeletedUserGuidFromModel(p_modelState As Utilities.ModelState) As Guid
        Dim userGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))
        If userGuid <> Guid.Empty Then
            Return userGuid
        End If
        Dim ds As System.Data.DataSet = p_modelState.HashTable.Item("DataSet")

        If ADOMod.IsDatasetWithRows(ds) = False Then
            Throw New ApplicationException("Unable to delete user.  No valid information was provided to identify the user to delete.")
        End If

        userGuid = GuidHelper.ObjectToGuid(ds.Tables(0).Rows(0).Item(Schema.User.Fields.GUID.ToString, DataRowVersion.Original))

        If userGuid = Guid.Empty Then
            Throw New ApplicationException("Unable to delete user.  The information that was provided to identify the user was invalid.")
        End If

        Return userGuid

    End Function


#End Region

#Region "User ProfileAssoc"
    ''' <summary>
    ''' Second half of a load-edit-save pair. It saves the changes in HashTable("DataSet") to the
    ''' user-profile association table. The command builder derives the insert, update and delete
    ''' commands from the "Select *" select command, so the pending rows must match that table's
    ''' columns.
    ''' </summary>
    Private Sub Do_UserProfInsert(p_modelState As Utilities.ModelState)
        Dim rowsUpdated As Integer = 0
        Dim myDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim als As New Schema.UserProfileAssociation
        Using da As Data.Common.DbDataAdapter = myDAOHelper.GetAdapterWithCommandBuilder()
            Using cn As Data.Common.DbConnection = myDAOHelper.DB.CreateConnection()
                Dim dbc As New DAOHelper.DAOCommandBuilder(myDAOHelper)
                dbc.AddRawSQLText("Select * from " & als.TableName)
                da.SelectCommand = dbc.BuildDbCommand(True)
                da.SelectCommand.Connection = cn
                rowsUpdated = da.Update(p_modelState.HashTable("DataSet"))
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' First half of the pair. It loads the existing profile associations for HashTable("UserGUID")
    ''' into HashTable("DataSet") so the caller can edit them before the save action runs. A value
    ''' that is not a valid GUID string makes the Guid constructor throw.
    ''' </summary>
    Private Sub Do_UserProfInsertBegin(p_modelState As Utilities.ModelState)
        Dim userGUID As Guid = New Guid(p_modelState.HashTable("UserGUID").ToString)
        Dim myDaoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New System.Data.DataSet
        Dim cmd As Data.Common.DbCommand
        cmd = GetProfileUserAssocCommand(myDaoHelper, userGUID)
        ds = myDaoHelper.DB.ExecuteDataSet(cmd)
        p_modelState.HashTable("DataSet") = ds
    End Sub
    ''' <summary>
    ''' Builds a parameterised SELECT of every association column for one UserGUID, ordered by
    ''' ProfileGUID.
    ''' </summary>
    Private Function GetProfileUserAssocCommand(ByVal doHelper As DAOHelper, ByVal userGUID As Guid) As System.Data.Common.DbCommand
        Dim als As New Schema.UserProfileAssociation
        Dim dbc As New DAOHelper.DAOCommandBuilder(doHelper)
        dbc.AddRawSQLText("SELECT " & als.TableName & ".*")
        dbc.AddRawSQLText(" FROM " & als.TableName)
        dbc.AddRawSQLText(" WHERE ")
        dbc.AddSQLExpression(als.Fn(Schema.UserProfileAssociation.Fields.UserGUID, True), "=", als.Fn(Schema.UserProfileAssociation.Fields.UserGUID), userGUID, DbType.Guid, True)
        dbc.AddRawSQLText(" ORDER BY " & als.TableName & "." & als.Fn(Schema.UserProfileAssociation.Fields.ProfileGUID, False))
        Return dbc.BuildDbCommand(True)
    End Function
#End Region


#Region "GetUserRecordFromUserName"
    ''' <summary>
    ''' Returns the row from LoadActiveUserByUserName.LoadUser, called with True as its second
    ''' argument.
    ''' </summary>
    Private Function GetUserRecordFromUserName(ByVal userName As String, ByVal includeDisabledUsers As Boolean) As DataRow
        Using dao As New Common.Helpers.DAOCore.Base.Security.LoadActiveUserByUserName
            Return dao.LoadUser(userName, True)
        End Using
    End Function
#End Region

#Region "Do_GetUserGUIDbyName"
    ''' <summary>
    ''' Reads the name under the User_Name field-name key and adds the GUID under the GUID
    ''' field-name key. Hashtable.Add throws if that GUID key is already in the table.
    ''' </summary>
    Private Sub Do_GetUserGUIDbyName(p_modState As Utilities.ModelState)
        Dim usrSchema As New Schema.User
        Dim userName As String = p_modState.HashTable(usrSchema.Fn(Schema.User.Fields.User_Name, False)).ToString()
        Dim userRow As DataRow = GetUserRecordFromUserName(userName, True)

        Dim userGUID As Guid = userRow(usrSchema.Fn(Schema.User.Fields.GUID, False))
        p_modState.HashTable.Add(usrSchema.Fn(Schema.User.Fields.GUID, False), userGUID)
    End Sub
#End Region

#Region "LoadUserPrivs"
    Private Sub LoadUserProfiles(ByVal userGUID As Guid)
    End Sub


    ''' <summary>
    ''' Joins the user-profile associations to the profiles for one user. It returns every profile
    ''' column plus the association's ProfileGUID, ordered by ProfileGUID.
    ''' </summary>
    Private Function GetUserProfilesCommand(ByVal daoHelper As DAOHelper, ByVal userGuid As Guid) As System.Data.Common.DbCommand
        Dim profAssocSchema As New Schema.UserProfileAssociation
        Dim profSchema As New Schema.Profile

        Dim qb As New DAOHelper.DAOCommandBuilder(daoHelper)
        qb.AddRawSQLText("SELECT " & profSchema.TableName & ".*, " & profAssocSchema.Fn(Schema.UserProfileAssociation.Fields.ProfileGUID, True))
        qb.AddRawSQLText(" FROM " & profAssocSchema.TableName & " INNER JOIN ")
        qb.AddRawSQLText(profSchema.TableName & " ON " & profAssocSchema.SQLJoin(Schema.UserProfileAssociation.Fields.ProfileGUID, "=", profSchema.Fn(Schema.Profile.Fields.GUID, True)))
        qb.AddRawSQLText(" WHERE ")
        qb.AddSQLExpression(profAssocSchema.Fn(Schema.UserProfileAssociation.Fields.UserGUID, False), "=", userGuid, DbType.Guid)
        qb.AddRawSQLText(" ORDER BY " & profAssocSchema.Fn(Schema.UserProfileAssociation.Fields.ProfileGUID, True))
        Return qb.BuildDbCommand(True)
    End Function


    ''' <summary>
    ''' Adds each work-center GUID tied to the profile, keyed by its string form, and skips keys
    ''' already present. Calling it once per profile therefore builds a distinct set: profile A with
    ''' wc1 and wc2, then profile B with wc2, leaves two entries.
    ''' </summary>
    Private Sub GetWorkCenters(ByRef workCenterList As Hashtable, ByVal profileGUID As Guid)
        Dim wcSchema As New Schema.ProfileWorkCenterAssociation
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)

        Dim qb As New DAOHelper.DAOCommandBuilder(daoHelper)

        qb.AddRawSQLText("SELECT ")

        qb.AddRawSQLText(wcSchema.Fn(Schema.ProfileWorkCenterAssociation.Fields.WorkCenterGUID, False))
        qb.AddRawSQLText(" FROM ")
        qb.AddRawSQLText(wcSchema.TableName)
        qb.AddWhereClause()
        qb.AddSQLExpression(wcSchema.Fn(Schema.ProfileWorkCenterAssociation.Fields.ProfileGUID, False), "=", profileGUID, DbType.Guid)

        Dim cmd As Data.Common.DbCommand = qb.BuildDbCommand(True)
        Dim ds As Data.DataSet = daoHelper.DB.ExecuteDataSet(cmd)

        If ds.Tables(0).Rows.Count > 0 Then
            For Each row As DataRow In ds.Tables(0).Rows
                Dim workCenterGUID As Guid = GuidHelper.ObjectToGuid(row(Schema.ProfileWorkCenterAssociation.Fields.WorkCenterGUID.ToString))
                If workCenterList.Item(workCenterGUID.ToString) Is Nothing Then
                    workCenterList.Add(workCenterGUID.ToString, workCenterGUID)
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Does nothing when m_UserPrivs is Nothing.
    ''' </summary>
    Private Sub SetUserGUID(ByVal p_userGUID As Guid,
                            ByVal TCOGuid As Guid,
                            ByVal RMGuid As Guid)
        If m_UserPrivs IsNot Nothing Then
            m_UserPrivs.UserGUID = p_userGUID
            m_UserPrivs.TCOGUID = TCOGuid
            m_UserPrivs.ResourceManagerGUID = RMGuid
        End If
    End Sub

    Private Function GetUserSitePrivileges(ByVal userGuid As Guid) As Dictionary(Of Guid, Guid)
        Return ReturnRecordsAccessibleBySite_CreateDictionary(userGuid)
    End Function

    Private Function GetUserProfileOrgPrivileges(ByVal userGuid As Guid) As Dictionary(Of Guid, Guid)
        Return GetGenericUserProfilePrivileges(userGuid, New ProfileOrgAssociation)
    End Function

    ''' <summary>
    ''' Collects the distinct record GUIDs the user reaches through any profile, each mapped to
    ''' itself. If two of the user's profiles both grant the same org, it appears once. A DBNull
    ''' record value makes the CType to Guid throw.
    ''' </summary>
    Private Function GetGenericUserProfilePrivileges(ByVal p_userGuid As Guid, ByVal schProfileLimit As Schema.Interfaces.IClsProfileAssociationSchema) As Dictionary(Of Guid, Guid)
        Dim privs As New Dictionary(Of Guid, Guid)
        Dim dt As DataTable = GetGenericUserProfilePrivilegesTable(p_userGuid, schProfileLimit)
        For Each row As DataRow In dt.Rows()
            Dim recordGuid As Guid = CType(row.Item(schProfileLimit.RecordGuidFieldName), Guid)
            If privs.ContainsKey(recordGuid) = False Then
                privs.Add(recordGuid, recordGuid)
            End If
        Next
        Return privs
    End Function

    ''' <summary>
    ''' Takes a new DAOHelper and fills a table named after the limit schema from the privileges
    ''' command.
    ''' </summary>
    Private Function GetGenericUserProfilePrivilegesTable(ByVal p_userGuid As Guid, ByVal schProfileLimit As Schema.Interfaces.IClsProfileAssociationSchema) As DataTable
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As System.Data.Common.DbCommand = GetGenericUserProfilePrivilegesCommand(dao, schProfileLimit, p_userGuid)
        Return dao.FillDataTable(cmd, schProfileLimit.TableName, False, False)
    End Function

    ''' <summary>
    ''' Selects every column of the limit table, inner-joined to the user-profile associations on
    ''' the profile GUID, and keeps only the rows whose association UserGUID equals the parameter.
    ''' </summary>
    Private Function GetGenericUserProfilePrivilegesCommand(ByVal daoHelper As DAOHelper, ByVal schProfileLimit As Schema.Interfaces.IClsProfileAssociationSchema, ByVal userGuid As Guid) As System.Data.Common.DbCommand
        Dim opSchema As New Schema.UserProfileAssociation

        Dim qb As New DAOHelper.DAOCommandBuilder(daoHelper)

        qb.AddRawSQLText("SELECT ")
        qb.AddRawSQLText(schProfileLimit.TableName & ".*")
        qb.AddRawSQLText(" FROM ")
        qb.AddRawSQLText(ADOMod.SQLInnerJoin(schProfileLimit.TableName, schProfileLimit.ProfileGuidFieldName, opSchema.TableName, opSchema.Fn(Schema.UserProfileAssociation.Fields.ProfileGUID, False), True))
        qb.AddRawSQLText(" WHERE ")
        qb.AddSQLExpression(opSchema.Fn(Schema.UserProfileAssociation.Fields.UserGUID, True), "=", opSchema.Fn(Schema.UserProfileAssociation.Fields.UserGUID), userGuid, DbType.Guid, True)
        Return qb.BuildDbCommand(True)
    End Function

#End Region

End Class
