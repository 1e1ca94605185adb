Option Explicit On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DAO.Diagnostic
Imports Unique.CAIRS.Core.Business
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.TableMeta
Imports System
Imports System.Collections
Imports System.Data
Imports System.Web

'''---------------------------- DO NOT ALTER THIS SECTION ---------------------------
#Region "Display Helper"

''' <summary>
''' Builds display schemas and data from the display group set on the caller's profile, and
''' saves edited display data in a transaction.
''' </summary>
Public Class DisplayBuilderHelper
    Private m_dbTransaction As System.Data.Common.DbTransaction = Nothing
    Private m_dbConnection As System.Data.Common.DbConnection = Nothing
    Protected m_settings As DAOBase.DAOBaseHelper = Nothing
    Public Property ModelData As ModelState

    ''' <summary>
    ''' A transaction is only used together with a connection. Without a connection, each save
    ''' opens, commits and closes its own.
    ''' </summary>
    Public Sub New(p_modelState As ModelState, Optional transaction As System.Data.Common.DbTransaction = Nothing, Optional connection As System.Data.Common.DbConnection = Nothing, Optional settings As DAOBase.DAOBaseHelper = Nothing)
        ModelData = p_modelState
        m_dbTransaction = transaction
        m_dbConnection = connection
        m_settings = settings
    End Sub

    ''' <summary>
    ''' All fields stay Nothing, so every save here creates its own connection and transaction.
    ''' </summary>
    Public Sub New()
        ' Default constructor
    End Sub


    ''' <summary>
    ''' Can ONLY Build a schema for displays that are PROFILE enabled
    ''' Process: 
    '''              1) Get the appropriate display builder
    '''              2) Build schema
    ''' </summary>
    ''' <remarks></remarks>
    Public Function BuildDisplaySchemaByUserPrivileges(p_modelState As ModelState, displayKey As String, userPrivileges As CAIRS.Common.Privileges, Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing) As System.Data.DataSet
        Dim builder As DisplayBuilder = Me.GetDisplayBuilderByUserPrivileges(displayKey, userPrivileges)
        Dim dsSchema As New Data.DataSet

        builder.FillSchema(p_modelState, userPrivileges, dsSchema, customDropDownSearchGroup, DisplayBuilder.DisplayType.Both)

        ' Stores the display key in the model state under this name, replacing any key stored
        ' there earlier.
        p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave") = displayKey

        Return dsSchema
    End Function

    Public Function BuildDisplayDataByUserPrivileges(displayKey As String, userPrivileges As CAIRS.Common.Privileges, Optional sqlOrderByClause As String = Nothing, Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing, Optional p_modelState As ModelState = Nothing) As System.Data.DataSet
        ' STEP 1
        Dim builder As DisplayBuilder = Me.GetDisplayBuilderByUserPrivileges(displayKey, userPrivileges)

        ' STEP 2
        Dim dsData As New Data.DataSet
        builder.Fill(p_modelState, dsData, userPrivileges, sqlOrderByClause, customDropDownSearchGroup)
        Return dsData
    End Function

    Public Function BuildDisplayDataByUserPrivileges(displayKey As String, userPrivileges As CAIRS.Common.Privileges, itemGUID As Guid, Optional pk_Guid As String = "GUID", Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing, Optional p_modelState As ModelState = Nothing, Optional sqlOrderByClause As String = Nothing) As System.Data.DataSet
        ' STEP 1
        Dim builder As DisplayBuilder = Me.GetDisplayBuilderByUserPrivileges(displayKey, userPrivileges)

        ' STEP 2
        ' "did fill already occur if Summary is loaded before details"
        Dim dsData As DataSet
        ' A DataSet already in the model state is filled again and returned, so earlier tables
        ' stay in it. With no model state a new DataSet is used.
        If (p_modelState Is Nothing OrElse
            p_modelState.HashTable("DataSet") Is Nothing) Then

            dsData = New Data.DataSet()
        Else

            dsData = CType(p_modelState.HashTable("DataSet"), DataSet)

        End If

        builder.Fill(p_modelState, dsData, itemGUID, userPrivileges, sqlOrderByClause, pk_Guid, customDropDownSearchGroup)
        Return dsData
    End Function

    Public Function BuildDisplayDataByUserPrivileges(displayKey As String, userPrivileges As CAIRS.Common.Privileges, searchGroup As Unique.Utilities.Search.Group, Optional sqlOrderByClause As String = Nothing, Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing, Optional dsExisting As DataSet = Nothing, Optional p_modelState As ModelState = Nothing, Optional SelectClauseOverrideFields As String = Nothing, Optional AddGroupByClauseFields As String = Nothing) As System.Data.DataSet
        ' STEP 1
        Dim builder As DisplayBuilder = Me.GetDisplayBuilderByUserPrivileges(displayKey, userPrivileges)

        ' STEP 2
        If dsExisting Is Nothing Then
            ' With no dsExisting a new DataSet is filled. Otherwise dsExisting itself is
            ' filled in place and returned.
            Dim dsData As New Data.DataSet
            builder.Fill(p_modelState, dsData, searchGroup, userPrivileges, sqlOrderByClause, customDropDownSearchGroup, SelectClauseOverrideFields, AddGroupByClauseFields)
            Return dsData
        Else
            builder.Fill(p_modelState, dsExisting, searchGroup, userPrivileges, sqlOrderByClause, customDropDownSearchGroup, SelectClauseOverrideFields, AddGroupByClauseFields)
            Return dsExisting
        End If
    End Function

    Public Function BuildDisplayDataByUserPrivileges(displayKey As String, userPrivileges As CAIRS.Common.Privileges, searchItem As Unique.Utilities.Search.Item, Optional sqlOrderByClause As String = Nothing, Optional p_modelState As ModelState = Nothing) As System.Data.DataSet
        Dim builder As DisplayBuilder = Me.GetDisplayBuilderByUserPrivileges(displayKey, userPrivileges)
        Dim dsData As New Data.DataSet
        builder.Fill(p_modelState, dsData, searchItem, userPrivileges, sqlOrderByClause, Nothing)
        Return dsData
    End Function

    Public Function BuildDisplayDataByUserPrivilegesByTable(displayKey As String, userPrivileges As CAIRS.Common.Privileges, tblName As String, Optional p_modelState As ModelState = Nothing) As System.Data.DataSet
        Dim builder As DisplayBuilder = Me.GetDisplayBuilderByUserPrivileges(displayKey, userPrivileges)
        Dim dsData As New Data.DataSet
        builder.Fill(p_modelState, dsData, userPrivileges, tblName, Nothing)
        Return dsData
    End Function

    Public Function ExecuteReaderByUserPrivileges(p_modelState As ModelState, dbConnection As System.Data.Common.DbConnection, displayKey As String, userPrivileges As CAIRS.Common.Privileges, Optional sqlOrderByClause As String = Nothing) As System.Data.Common.DbDataReader
        ' With no search group in the model state, a new empty group is used, so FillReader
        ' never gets Nothing.
        Dim searchGroup As Unique.Utilities.Search.Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Unique.Utilities.Search.Group)
        If searchGroup Is Nothing Then searchGroup = New Unique.Utilities.Search.Group
        Dim builder As DisplayBuilder = Me.GetDisplayBuilderByUserPrivileges(displayKey, userPrivileges)
        Return builder.FillReader(p_modelState, dbConnection, searchGroup, userPrivileges, sqlOrderByClause, Nothing, False)
    End Function

    Public Function ExecuteReaderByUserPrivileges(p_modelState As ModelState, dbConnection As System.Data.Common.DbConnection, displayKey As String, userPrivileges As CAIRS.Common.Privileges, searchGroup As Unique.Utilities.Search.Group, Optional sqlOrderByClause As String = Nothing, Optional removeHiddenFields As Boolean = False) As System.Data.Common.DbDataReader
        ' STEP 1
        Dim builder As DisplayBuilder = Me.GetDisplayBuilderByUserPrivileges(displayKey, userPrivileges)

        ' STEP 2
        Return builder.FillReader(p_modelState, dbConnection, searchGroup, userPrivileges, sqlOrderByClause, Nothing, removeHiddenFields)
    End Function

    Public Function GetDisplayBuilderByUserPrivileges(displayKey As String, userPrivileges As CAIRS.Common.Privileges) As DisplayBuilder
        Dim userGuid As Guid = userPrivileges.UserGUID
        ' The lookup shares this instance's transaction and connection, so it runs inside the
        ' caller's transaction when one was given.
        Dim daoHelper As New DAOHelper(Nothing, Me.m_dbTransaction, Me.m_dbConnection)

        ' STEP 2) Get the DisplayGroupGUID (if any) for the user, based on the display key
        Dim dtDisplayGroupGUIDs As DataTable
        Dim profileGroup As New CAIRS.Common.Schema.ProfileDisplayGroup
        Dim drProfile As DataRow
        Dim userProfileExists As Boolean = False
        Dim builder As DisplayBuilder = Nothing
        Dim cmd As Data.Common.DbCommand

        ' Build the command that will be used to get the user's profile display group guid
        If userPrivileges.IsSubscriber Then
            cmd = Me.GetSubscriberProfileDisplayGroupCommand(daoHelper, userGuid, displayKey)
        Else
            cmd = Me.GetUserProfileDisplayGroupCommand(daoHelper, userGuid, displayKey)
        End If

        ' Fill the datatable with data
        dtDisplayGroupGUIDs = daoHelper.FillDataTable(cmd, profileGroup.TableName, False, False)

        ' Check to see if there is a profile GUID associated to a display key and process it.
        For Each drProfile In dtDisplayGroupGUIDs.Rows
            ' Rows not flagged Default are ignored. Each flagged row replaces the builder, so
            ' when several are flagged the last one read wins.
            If CBool(drProfile(profileGroup.Fn(CAIRS.Common.Schema.ProfileDisplayGroup.Fields.Use_Custom_Display, False))) Then
                userProfileExists = True
                Dim displayGroupGuid As New Guid(drProfile(profileGroup.Fn(CAIRS.Common.Schema.ProfileDisplayGroup.Fields.ProfileGUID, False)).ToString())
                builder = New DisplayBuilder(daoHelper, displayKey, displayGroupGuid)
            End If
        Next

        ' No flagged row, including an empty result, means the display is built from the key
        ' alone, with no profile group.
        If Not userProfileExists Then builder = New DisplayBuilder(daoHelper, displayKey)

        Return builder
    End Function

    Private Function GetUserProfileDisplayGroupCommand(daoHelper As DAOHelper, userGUID As Guid, displayKey As String) As System.Data.Common.DbCommand
        ' SELECT ProfileDisplayGroup.*, UserProfileAssociation.Default
        ' FROM ProfileDisplayGroup [NoLock] 
        ' INNER JOIN UserProfileAssociation [NoLock] ON ProfileDisplayGroup.GUID_UserProfileGroup = UserProfileAssociation.GUID_ProfileGroup 
        ' WHERE UserProfileAssociation.GUID_User = @GUID_User 
        ' AND ProfileDisplayGroup.DisplayKey = @DisplayKey

        Dim profileGroup As New CAIRS.Common.Schema.ProfileDisplayGroup
        Dim userProfile As New CAIRS.Common.Schema.UserProfileAssociation
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        With commandBuilder
            .AddRawSQLText("SELECT ")
            .AddRawSQLText(profileGroup.TableName)
            .AddRawSQLText(".*, ")
            .AddRawSQLText(userProfile.Fn(CAIRS.Common.Schema.UserProfileAssociation.Fields.PrecedenceLevel, True))
            .AddRawSQLText(" FROM ")

            .AddRawSQLText(profileGroup.TableName)
            .AddNoLock()

            .AddRawSQLText(" INNER JOIN ")
            .AddRawSQLText(userProfile.TableName)
            .AddNoLock()

            .AddRawSQLText(" ON ")
            .AddRawSQLText(profileGroup.SQLJoin(CAIRS.Common.Schema.ProfileDisplayGroup.Fields.ProfileGUID, "=", userProfile.Fn(CAIRS.Common.Schema.UserProfileAssociation.Fields.ProfileGUID, True)))

            .AddRawSQLText(" WHERE ")
            .AddSQLExpression(userProfile.Fn(CAIRS.Common.Schema.UserProfileAssociation.Fields.UserGUID, False), "=", userGUID, System.Data.DbType.Guid)
            .AddRawSQLText(" AND ")
            .AddSQLExpression(profileGroup.Fn(CAIRS.Common.Schema.ProfileDisplayGroup.Fields.DisplayKey, False), "=", displayKey, System.Data.DbType.String)

            ' Rows are ordered by Default ascending, so flagged rows come after unflagged
            ' ones, and the loop above keeps the last of them.
            .AddRawSQLText(" ORDER BY ")
            .AddRawSQLText(userProfile.Fn(CAIRS.Common.Schema.UserProfileAssociation.Fields.PrecedenceLevel, True))
        End With

        Return commandBuilder.BuildDbCommand(True)
    End Function

    Private Function GetSubscriberProfileDisplayGroupCommand(daoHelper As DAOHelper, subscriberGUID As Guid, displayKey As String) As System.Data.Common.DbCommand
        ' SELECT ProfileDisplayGroup.*
        ' FROM ProfileDisplayGroup [NoLock] 
        ' INNER JOIN Subscribermain [NoLock] ON ProfileDisplayGroup.GUID_UserProfileGroup = subscriberMain.guid_Profile 
        ' WHERE subscriberMain.GUID = @Guid_User 
        ' AND ProfileDisplayGroup.DisplayKey = @DisplayKey

        Dim profileGroup As New CAIRS.Common.Schema.ProfileDisplayGroup
        Dim subscriber As New CAIRS.Common.Schema.SubscriberMain
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        With commandBuilder
            .AddRawSQLText("SELECT ")
            .AddRawSQLText(profileGroup.TableName)
            .AddRawSQLText(".*")
            .AddFromClause()

            .AddRawSQLText(profileGroup.TableName)
            .AddNoLock()

            .AddRawSQLText(" INNER JOIN ")
            .AddRawSQLText(subscriber.TableName)
            .AddNoLock()

            .AddRawSQLText(" ON ")
            .AddRawSQLText(profileGroup.SQLJoin(CAIRS.Common.Schema.ProfileDisplayGroup.Fields.ProfileGUID, "=", subscriber.Fn(CAIRS.Common.Schema.SubscriberMain.Fields.ProfileGUID, True)))

            .AddRawSQLText(" WHERE ")
            .AddSQLExpression(subscriber.Fn(CAIRS.Common.Schema.SubscriberMain.Fields.GUID, False), "=", subscriberGUID, System.Data.DbType.Guid)
            .AddRawSQLText(" AND ")
            .AddSQLExpression(profileGroup.Fn(CAIRS.Common.Schema.ProfileDisplayGroup.Fields.DisplayKey, False), "=", displayKey, System.Data.DbType.String)
        End With

        Return commandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Saves the info in the dataset to the DB
    ''' </summary>
    ''' <param name="dsDataToAdd"></param>
    ''' <param name="displayKey"></param>
    ''' <param name="tableIndex"></param>
    ''' <param name="viewTableIndex">If the source schema is a view instead of a table</param>
    ''' <param name="rowStateReference">If specified, add, modify or delete only those changes in the database (or other method)</param>
    ''' <returns>Success or failure</returns>
    ''' <remarks></remarks>
    Public Function SaveAllDataForDisplay(dsDataToAdd As DataSet, displayKey As String, Optional tableIndex As Integer = 0, Optional viewTableIndex As Integer = 0, Optional rowStateReference As DataRowState = DataRowState.Unchanged) As Boolean
        ' The save builds its display from the key alone; user profiles play no part in what
        ' is written.
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbAdapter As Data.Common.DbDataAdapter

        Dim builder As New DisplayBuilder(daoHelper, displayKey)
        Dim dbConnection As Data.Common.DbConnection
        ' A connection passed to the constructor belongs to the caller. It is neither opened
        ' nor closed here.
        If Me.m_dbConnection Is Nothing Then
            dbConnection = daoHelper.DB.CreateConnection
        Else
            dbConnection = Me.m_dbConnection
        End If

        ' Initialize the objects we'll need to save the data
        Dim displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData = builder.GetDisplay(Nothing, DisplayBuilder.DisplayType.Both)

        Dim dbCommand As System.Data.Common.DbCommand
        Dim primaryTableViewFields As Unique.Utilities.DBFieldCollection
        If displaySchema.IsSourceSchemaADatabaseView Then ' For views, we've got to work around the Infragistics UltraWebGrid's "Read-only" column logic
            '   which does NOT flag a field as read-only if its source table is different than the display's driving table.
            ' STEP 1: Get the primary table fields
            primaryTableViewFields = SaveAllDataForDisplay_GetPrimaryTableFieldsFromViewSchema(displaySchema)
            ' STEP 2: Create a command builder that will update the dataset
            dbCommand = SaveAllDataForDisplay_GetCommandBuilderForView(daoHelper, primaryTableViewFields)
            dbCommand.Connection = dbConnection
            ' The caller's transaction is attached only when the caller's connection is used
            ' too.
            If Me.m_dbConnection IsNot Nothing AndAlso Me.m_dbTransaction IsNot Nothing Then dbCommand.Transaction = Me.m_dbTransaction
            ' STEP 3: Transfer the data from the view dataset into a dataset based on the primary table
            dsDataToAdd = SaveAllDataForDisplay_TransferViewDataToTableDataset(primaryTableViewFields, dsDataToAdd, displaySchema, dbCommand, daoHelper, viewTableIndex)
            ' The transferred dataset holds only the primary table.
            tableIndex = 0
        Else
            ' This command's transaction is set just before the adapter update.
            dbCommand = builder.GetSelectCommand(displaySchema)
            dbCommand.Connection = dbConnection
        End If

        ' STEP 4: Update the data/dataset
        dbAdapter = daoHelper.GetAdapterWithCommandBuilder()
        dbAdapter.SelectCommand = dbCommand
        dbAdapter.SelectCommand.CommandTimeout = DisplayBuilder.CommandTimeout

        Dim intRowsAffected As Integer
        ' Only a connection created here is opened here. It is closed in the Finally block.
        If Me.m_dbConnection Is Nothing Then dbConnection.Open()

        Dim tr As System.Data.Common.DbTransaction = Nothing
        Try
            ' A caller's transaction is used as is. Commit and rollback happen here only for a
            ' transaction begun here.
            If Me.m_dbTransaction IsNot Nothing Then
                tr = Me.m_dbTransaction
            Else
                tr = dbConnection.BeginTransaction
            End If

            ' Handle cascading removals
            Dim dtSet As DataTable = dsDataToAdd.Tables(tableIndex)
            Dim bIsDTDCascadeRemove As Boolean = False
            ' The direct delete path applies only to delete saves whose table has a GUID
            ' column. Every other case goes through the adapter update.
            If rowStateReference = DataRowState.Deleted Then
                If dtSet.Columns.Contains("GUID") Then
                    bIsDTDCascadeRemove = True
                End If
            End If

            If bIsDTDCascadeRemove Then
                Dim oCmdBuilder As DAOHelper.DAOCommandBuilder
                oCmdBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
                oCmdBuilder.AddRawSQLText("DELETE FROM ")
                ' The driver table name may differ from the physical table;
                ' GetOriginalTableName maps it.
                oCmdBuilder.AddRawSQLText(GetOriginalTableName(dtSet.TableName))
                oCmdBuilder.AddRawSQLText(" WHERE ")
                ' Guid.Empty is only a placeholder for parameter 0, which is set from each
                ' deleted row before it runs.
                oCmdBuilder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
                Dim cmd As Data.Common.DbCommand = oCmdBuilder.BuildDbCommand(True)
                cmd.Transaction = tr
                cmd.Connection = dbConnection
                Dim position As Integer = dtSet.Columns("GUID").Ordinal
                For Each row As DataRow In dtSet.Rows
                    If row.RowState = DataRowState.Deleted Then
                        ' A deleted row has no current version, so its GUID must be read from
                        ' the Original version.
                        cmd.Parameters(0).Value = row(position, DataRowVersion.Original)
                        ' Row counts are added up across all single-row deletes.
                        intRowsAffected += cmd.ExecuteNonQuery()
                    End If
                Next
            Else
                ' Rows of every changed state in dtSet are sent to the database here.
                dbAdapter.SelectCommand.Transaction = tr
                Dim pi As Diagnostic.ProcessInfo = Manager.StartDiagnostic(ModelData, dbCommand, "Update from select query")
                intRowsAffected = dbAdapter.Update(dtSet)
                Manager.StopDiagnostic(ModelData, pi)
            End If

            If Me.m_dbTransaction Is Nothing Then tr.Commit()

        Catch dbe As Data.Common.DbException
            If Me.m_dbTransaction Is Nothing Then
                ' Only a transaction begun here is rolled back. A caller's transaction is left
                ' for the caller to end.
                If tr IsNot Nothing Then tr.Rollback()
            End If
            ' Known database errors are found by their message text and rethrown with a
            ' readable message. Any other database error is rethrown.
            If dbe.Message.Contains("Cannot insert duplicate key") Then
                Throw New UniqueException("One or more of the records to be saved already exist in the database.  To solve this problem, remove any duplicate values from fields that should be unique for each record.", dbe)
            ElseIf dbe.Message.Contains("The DELETE statement conflicted with the SAME TABLE REFERENCE") Then
                Throw New UniqueException("You can not delete a record that has descendants", dbe)
            End If
            Throw dbe
        Catch ex As Exception
            If Me.m_dbTransaction Is Nothing Then
                If tr IsNot Nothing Then tr.Rollback()
            End If
            Throw
        Finally
            ' Closes only a connection this method opened.
            If Me.m_dbConnection Is Nothing Then dbConnection.Close()
        End Try

        ' Returns False when no rows were affected, including when there were no changes to
        ' save.
        Return (intRowsAffected > 0)
    End Function

    ''' <summary>
    ''' Get the original table name from the Driver Table
    ''' </summary>
    ''' <param name="custTableName">Driver Table Name</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalTableName(custTableName As String) As String
        ' Only RootOrganizations is mapped, to OrgData. Every other name is returned
        ' unchanged.
        Select Case custTableName
            Case "RootOrganizations"
                Return "OrgData"
        End Select

        Return custTableName
    End Function

    ''' <summary>
    ''' Sets up a command builder that will be used to select view data from the database
    ''' </summary>
    ''' <param name="daoHelper"></param>
    ''' <param name="primaryTableViewFields"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SaveAllDataForDisplay_GetCommandBuilderForView(daoHelper As DAOHelper, primaryTableViewFields As Utilities.DBFieldCollection) As System.Data.Common.DbCommand
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim dbField As Utilities.DBField
        ' firstPass is True once a field has been written. The first field gets SELECT and
        ' each later one a leading comma.
        Dim firstPass As Boolean = False

        For Each dbField In primaryTableViewFields
            If firstPass Then
                commandBuilder.AddRawSQLText(",")
            Else
                commandBuilder.AddRawSQLText("SELECT ")
            End If
            commandBuilder.AddRawSQLText(dbField.PermName)
            firstPass = True
        Next

        commandBuilder.AddRawSQLText(" FROM ")
        ' The FROM table comes from the first field, so an empty field list fails here.
        commandBuilder.AddRawSQLText(primaryTableViewFields(0).TableName)
        commandBuilder.AddRawSQLText(" WHERE ")

        ' The key column name must match the one used to read GUIDs from the view rows in the
        ' transfer. The default is GUID.
        If Me.m_settings Is Nothing Then
            ' Guid.Empty is a placeholder. Parameter 0 is set to each row's GUID before the
            ' single-row fetch.
            commandBuilder.AddSQLExpression("GUID", "=", System.Guid.Empty, DbType.Guid)
        Else ' The setting is there
            commandBuilder.AddSQLExpression(Me.m_settings.PrimaryKeyName, "=", System.Guid.Empty, DbType.Guid)
        End If

        Return commandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Returns the primary table fields that make up the view
    ''' </summary>
    ''' <param name="displaySchema"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SaveAllDataForDisplay_GetPrimaryTableFieldsFromViewSchema(displaySchema As CAIRS.Common.Display.Defaults.DisplaySchemaData) As Utilities.DBFieldCollection
        Dim primaryTableName As String = displaySchema.PrimaryTableName
        ' A view with no primary table cannot be saved. The error carries the view name in its
        ' Data.
        If primaryTableName = String.Empty Then
            Dim ex As New Exception("Unable to save the data for this view.  There is no GUID field associated with this view.")
            ex.Data.Add("View Name", displaySchema.SourceSchema.TableOrViewName)
            Throw ex
        End If
        Dim existingFieldCollection As Utilities.DBFieldCollection = displaySchema.SourceSchema.DataFields
        Dim newFieldCollection As New Utilities.DBFieldCollection

        For Each field As Utilities.DBField In existingFieldCollection
            ' Keeps only fields from the primary table, in view order. Fields joined in from
            ' other tables are never saved.
            If field.TableName = primaryTableName Then
                newFieldCollection.Add(field)
            End If
        Next

        Return newFieldCollection
    End Function

    ''' <summary>
    ''' Convert data that is only available in the view format to the real table format, and adds this data to a new dataset to be returned.
    ''' </summary>
    ''' <param name="primaryFields"></param>
    ''' <param name="dsViewData"></param>
    ''' <param name="displaySchema"></param>
    ''' <param name="dbCommand"></param>
    ''' <param name="daoHelper"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SaveAllDataForDisplay_TransferViewDataToTableDataset(primaryFields As Utilities.DBFieldCollection, dsViewData As Data.DataSet, displaySchema As CAIRS.Common.Display.Defaults.DisplaySchemaData, dbCommand As Data.Common.DbCommand, daoHelper As DAOHelper, viewTableIndex As Integer) As Data.DataSet
        Dim dbAdapter As Data.Common.DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()
        dbAdapter.SelectCommand = dbCommand

        Dim name As String = displaySchema.PrimaryTableName

        ' STEP 2: Create the dataset and datatable
        Dim dsTableSchema As New Data.DataSet
        ' Loads the primary table's schema without rows. Rows are added or imported one at a
        ' time by the transfer.
        dbAdapter.FillSchema(dsTableSchema, SchemaType.Source, name)
        Dim strGuidFieldName As String
        If Me.m_settings Is Nothing Then
            strGuidFieldName = "GUID"
        Else
            strGuidFieldName = Me.m_settings.PrimaryKeyName
        End If
        Dim dtTable As DataTable = dsTableSchema.Tables(0) ' Primary datatable
        Dim dtView As DataTable = dsViewData.Tables(viewTableIndex) ' Transferred view data datatable

        ' STEP 3: Transfer the data
        Dim hstGuid As New Hashtable
        ' Fails when the view table has no key column under that name.
        Dim posGuid As Integer = dtView.Columns(strGuidFieldName).Ordinal
        Dim paramGuid As Data.Common.DbParameter = dbCommand.Parameters(0)
        Dim guidValue As System.Guid
        Dim drView As DataRow
        For Each drView In dtView.Rows
            If drView.RowState = DataRowState.Deleted Then
                ' A deleted row has no current version, so its GUID comes from the Original
                ' version.
                guidValue = CType(drView(posGuid, DataRowVersion.Original), Guid)
            Else
                guidValue = CType(drView(posGuid), Guid)
            End If
            SaveAllDataForDisplay__TransferRow(guidValue, paramGuid, dtTable, drView, hstGuid, posGuid, primaryFields, dbAdapter)
        Next

        Return dsTableSchema
    End Function

    ''' <summary>
    ''' Transfer a single row of data from the view to the table dataset
    ''' </summary>
    ''' <param name="guidValue"></param>
    ''' <param name="paramGuid"></param>
    ''' <param name="dtTable"></param>
    ''' <param name="drView"></param>
    ''' <param name="hstGuid"></param>
    ''' <param name="posGuid"></param>
    ''' <param name="primaryFields"></param>
    ''' <remarks></remarks>
    Private Sub SaveAllDataForDisplay__TransferRow(guidValue As Guid, paramGuid As Data.Common.DbParameter, dtTable As DataTable, drView As DataRow, hstGuid As Hashtable, posGuid As Integer, primaryFields As Utilities.DBFieldCollection, dbAdapter As Data.Common.DbDataAdapter)
        ' Each GUID is transferred once. Later view rows with the same GUID are skipped, even
        ' when they hold other values.
        If hstGuid.Contains(guidValue) Then Exit Sub ' Avoid duplicate entries.
        hstGuid.Add(guidValue, guidValue)

        ' Nothing means the row was not found in the table, and that view row is skipped.
        Dim drTable As DataRow = SaveAllDataForDisplay__TransferRow_GetTableRow(guidValue, paramGuid, dtTable, drView, dbAdapter)
        If drTable IsNot Nothing Then SaveAllDataForDisplay__TransferRow_UpdateTableRow(primaryFields, drView, drTable, dtTable)
    End Sub

    ''' <summary>
    ''' Get an existing row of data from a table
    ''' </summary>
    ''' <param name="guidValue"></param>
    ''' <param name="paramGuid"></param>
    ''' <param name="dtTable"></param>
    ''' <param name="drView"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SaveAllDataForDisplay__TransferRow_GetTableRow(guidValue As Guid, paramGuid As Data.Common.DbParameter, dtTable As DataTable, drView As DataRow, dbAdapter As Data.Common.DbDataAdapter) As DataRow
        Dim drTable As DataRow

        ' STEP 1: Add a new row, or get an existing one.
        If drView.RowState = DataRowState.Added Then
            ' Added view rows get a new detached row. Every other row is fetched from the
            ' database by its GUID, one query per row.
            drTable = dtTable.NewRow
        Else
            paramGuid.Value = guidValue
            Dim dtRowFromTable As New DataTable

            ' STEP 2: Get the existing row from the table.
            dbAdapter.Fill(dtRowFromTable)
            If dtRowFromTable.Rows.Count > 0 Then
                drTable = dtRowFromTable.Rows(0)
            Else
                ' A GUID with no row in the table yields Nothing.
                drTable = Nothing
            End If
        End If

        Return drTable
    End Function

    ''' <summary>
    ''' Update a table with data held in the specified row
    ''' </summary>
    ''' <param name="primaryFields"></param>
    ''' <param name="drView"></param>
    ''' <param name="drTable"></param>
    ''' <param name="dtTable"></param>
    ''' <remarks></remarks>
    Private Sub SaveAllDataForDisplay__TransferRow_UpdateTableRow(primaryFields As DBFieldCollection, drView As DataRow, drTable As DataRow, dtTable As DataTable)
        ' STEP 2: Put the data into the row
        If drView.RowState = DataRowState.Deleted Then
            ' Deleting the fetched row marks it Deleted, so the update sends a DELETE for it.
            drTable.Delete()
        Else
            For Each field As DBField In primaryFields
                ' Only fields present in the view are copied, from their view name to their
                ' table name. All other columns keep their values.
                If drView.Table.Columns.Contains(field.NameInView) Then
                    drTable(field.PermName) = drView(field.NameInView)
                End If
            Next
        End If

        ' STEP 3: Add a new row not yet attached to the table
        If drTable.RowState = DataRowState.Detached Then
            ' A new row becomes Added once it is attached here.
            dtTable.Rows.Add(drTable)
        Else
            ' A fetched row belongs to another table, so ImportRow copies it with its row
            ' state and original values.
            dtTable.ImportRow(drTable)
        End If
    End Sub


    ''' <summary>
    ''' Update data iff it was changed otherwise throw exception (to avoid overriding decisions that the user didn't make (not authorized))
    ''' </summary>
    ''' <param name="dsDataToAdd"></param>
    ''' <param name="displayKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ModifyDataForDisplay(dsDataToAdd As Data.DataSet, displayKey As String) As Boolean
        ' Accepts only Modified rows. Any other change fails the whole save.
        Return Me.SaveDataForDisplay(dsDataToAdd, displayKey, DataRowState.Modified)
    End Function

    ''' <summary>
    ''' Accepts only Added rows. Any other change fails the whole save.
    ''' </summary>
    Public Function InsertDataForDisplay(dsDataToAdd As Data.DataSet, displayKey As String) As Boolean
        Return Me.SaveDataForDisplay(dsDataToAdd, displayKey, DataRowState.Added)
    End Function

    ''' <summary>
    ''' Accepts only Deleted rows. These go through the direct GUID delete when the table has a
    ''' GUID column.
    ''' </summary>
    Public Function DeleteDataForDisplay(dsDataToAdd As Data.DataSet, displayKey As String) As Boolean
        Return Me.SaveDataForDisplay(dsDataToAdd, displayKey, DataRowState.Deleted)
    End Function

    ''' <summary>
    ''' The save fails unless every change in the target table has the allowed row state.
    ''' </summary>
    Private Function SaveDataForDisplay(dsDataToAdd As Data.DataSet, displayKey As String, allowedRowState As DataRowState) As Boolean
        Dim tableindex As Integer = 0

        ' If last tables (or all of them) are drop-downs then don't save them (of course)
        If dsDataToAdd.Tables(0).TableName.Contains("DropDown_") Then
            For index As Integer = dsDataToAdd.Tables.Count - 1 To 0 Step -1
                If Not dsDataToAdd.Tables(index).TableName.Contains("DropDown_") Then
                    tableindex = index
                    Exit For
                End If
            Next
        End If

        ' Check if there's any changes of the type being sent; otherwise report error
        Dim allChanges As Data.DataTable = dsDataToAdd.Tables(tableindex).GetChanges(allowedRowState)
        Dim allChangesEx As Data.DataTable = dsDataToAdd.Tables(tableindex).GetChanges()

        ' Only check the changes if there are any
        If allChangesEx IsNot Nothing Then
            If allChanges Is Nothing Then
                Throw New UniqueException("The changes being made are not authorized under the current action.  Display key = " & displayKey)
            End If
            ' With 3 changed rows of which 2 are Modified, a modify save is rejected because 2
            ' is not 3.
            If allChanges.Rows.Count <> allChangesEx.Rows.Count Then
                Throw New UniqueException("Some of the changes being made are not authorized under the current action.  Display key = " & displayKey)
            End If
        End If

        ' The view table index is the same data table index found above.
        Return Me.SaveAllDataForDisplay(dsDataToAdd, displayKey, tableindex, tableindex, allowedRowState)
    End Function
End Class
#End Region
