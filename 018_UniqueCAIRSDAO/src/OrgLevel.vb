' Serves organization-level requests: ProcessRequest routes each action key to one handler, which
' reads its inputs from the model state's HashTable and writes results back under keys such as
' DataSet, LevelNumber, NextOrgLevel, HighestOrgLevel and ReturnValue. ProcessRequest stores the
' user's privileges in a field first, so the display-building handlers can filter by them.
' GetNextOrgLevel reads the current highest level number and is shared by the insert, delete,
' select, list and max-level paths. Levels therefore act as a stack: a new one is proposed on top,
' and only the top one may be deleted.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Meta
Imports Unique.CAIRS.Common.Contracts
Imports Unique.Utilities.Search
Imports SchemaOrgLevel = Unique.CAIRS.Common.Schema.OrgLevel


Public Class OrgLevel

    Implements IDAOHandler

    ''' <summary>
    ''' Set on every ProcessRequest call and read by Do_InsertBegin and Do_Select, so it always
    ''' holds the privileges of the most recent request.
    ''' </summary>
    Dim m_UserPrivs As Privileges

    Public Sub ProcessRequest(ByVal p_modelState As ModelState, ByVal p_privileges As Privileges) Implements IDAOHandler.ProcessRequest
        m_UserPrivs = p_privileges
        ' Any key not listed here, including one meant for another handler, throws with the
        ' InvalidAction resource text formatted with that key.
        Select Case p_modelState.ActionKey
            Case "OrgLevel.INSERT.BEGIN"
                Do_InsertBegin(p_modelState)
            Case "OrgLevel.INSERT"
                Do_Insert(p_modelState)
            Case "OrgLevel.DELETE"
                Do_Delete(p_modelState)
            Case "OrgLevel.SELECT"
                Do_Select(p_modelState)
            Case "OrgLevel.UPDATE"
                Do_Update(p_modelState)
            Case "OrgLevel.LIST"
                Do_List(p_modelState)
            Case "OrgLevel.LIST.MaxLevel"
                Do_MaxLevel(p_modelState)
            Case Else
                Throw New Exception(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub


    Private Sub Do_InsertBegin(ByVal p_modelState As ModelState)

        Dim builderHlpr As DisplayBuilderHelper = New DisplayBuilderHelper()

        Dim ds As DataSet = builderHlpr.BuildDisplaySchemaByUserPrivileges(p_modelState, "OrgLevel.InsertUpdate", m_UserPrivs)
        Dim lastOrgLevel As Integer = GetNextOrgLevel()

        p_modelState.HashTable("DataSet") = ds
        ' The proposed number is one above the current highest: levels 1 to 3 give 4, and an empty
        ' table gives 0 + 1 = 1.
        p_modelState.HashTable.Add("NextOrgLevel", lastOrgLevel + 1)
    End Sub

    Private Sub Do_MaxLevel(ByVal p_modelState As ModelState)
        Dim lastOrgLevel As Integer = GetNextOrgLevel()
        ' Unlike Do_InsertBegin, this returns the raw highest number, with 0 for an empty table.
        p_modelState.HashTable.Add("HighestOrgLevel", lastOrgLevel)
    End Sub

    ''' <summary>
    ''' Despite the name, this returns the current highest level number, not the next one. An
    ''' empty table gives MAX = NULL, so CInt throws and the result is 0. Any other failure,
    ''' such as a lost connection, is thrown to the caller.
    ''' </summary>
    Friend Shared Function GetNextOrgLevel() As Integer

        Dim lasttOrgLevel As Integer
        Const field As SchemaOrgLevel.Fields = SchemaOrgLevel.Fields.LevelNumber
        Dim doHelper As DAOHelper = New DAOHelper
        Dim cmd As System.Data.Common.DbCommand
        Dim levelTable As New Unique.CAIRS.Common.Schema.OrgLevel
        Dim sqlCmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        ' Table and column names come from the schema class and are joined straight into the SQL
        ' text, so this query has no parameters.
        sqlCmd.AddRawSQLText("SELECT MAX(" & levelTable.Fn(field) & ") as High ")

        sqlCmd.AddRawSQLText(" FROM " & levelTable.TableName)

        cmd = sqlCmd.BuildDbCommand()

        Try
            Dim val As Integer = CInt(doHelper.DB.ExecuteScalar(cmd))
            lasttOrgLevel = val
        Catch ex As InvalidCastException
            lasttOrgLevel = 0
        End Try

        Return lasttOrgLevel

    End Function

    ''' <summary>
    ''' Builds a command that selects every column of the organization-level table, with no filter
    ''' or order, using the caller's DAOHelper for the command builder.
    ''' </summary>
    Private Function GetOrgLevelsCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand

        Dim levelTable As New Unique.CAIRS.Common.Schema.OrgLevel
        Dim sqlCmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

        sqlCmd.AddRawSQLText("SELECT " & levelTable.TableName & ".*")
        sqlCmd.AddRawSQLText(" FROM " & levelTable.TableName)

        Return sqlCmd.BuildDbCommand()
    End Function


    Private Sub Do_Insert(ByVal modelState As ModelState)

        Dim builderHlpr As DisplayBuilderHelper = New DisplayBuilderHelper()
        Dim insertData As DataSet = CType(modelState.HashTable("DataSet"), DataSet)
        ' Uses the same OrgLevel.InsertUpdate display name as Do_InsertBegin and Do_Select, and
        ' passes the helper's Boolean result back under ReturnValue without checking it here.
        Dim retVal As Boolean = builderHlpr.InsertDataForDisplay(insertData, "OrgLevel.InsertUpdate")
        modelState.HashTable.Add("ReturnValue", retVal)
    End Sub


    Private Sub Do_Delete(ByVal modelState As ModelState)

        ' Only the top level may be removed: with levels 1 to 4, deleting 4 proceeds, while
        ' deleting 2 throws before any SQL runs.
        Dim level As Integer = CInt(modelState.HashTable("LevelNumber"))
        Dim highestLevelNumber As Integer = GetNextOrgLevel()
        If Not highestLevelNumber = level Then
            Throw New UniqueException("Can not delete this Organization Level.  Must be at bottom of heirarchy.")
        End If

        Dim daoHlpr As New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter
        Dim levelTable As New Unique.CAIRS.Common.Schema.OrgLevel
        Dim ds As New DataSet

        adapter = daoHlpr.GetAdapterWithCommandBuilder()
        Dim conn As Data.Common.DbConnection = daoHlpr.DB.CreateConnection()

        Dim sqlCmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHlpr)
        sqlCmd.AddRawSQLText("DELETE ")
        sqlCmd.AddRawSQLText(" FROM " & levelTable.TableName)
        sqlCmd.AddRawSQLText(" WHERE ")
        ' The level number goes through the builder as a typed Int16 expression, rather than being
        ' joined into the text like the table name.
        sqlCmd.AddSQLExpression(levelTable.Fn(SchemaOrgLevel.Fields.LevelNumber), "=", level, DbType.Int16)

        Dim cmd As System.Data.Common.DbCommand = sqlCmd.BuildDbCommand()
        Try
            daoHlpr.DB.ExecuteNonQuery(cmd)

        Catch ex As Data.Common.DbException
            ' Only DbException is handled here, and the handler either converts it or rethrows it,
            ' so a failed delete never returns normally.
            DoDelete_ManageDbException(ex, daoHlpr, level)
        End Try

    End Sub

    Private Sub DoDelete_ManageDbException(ByVal ex As Data.Common.DbException, ByVal daoHlpr As DAOHelper, ByVal deleteRecordGuid As Integer)

        ' A foreign-key conflict is recognised only by this phrase in the database message, so a
        ' level still referenced by other rows is reported as in use rather than as a raw database
        ' error.
        If ex.Message.Contains("conflicted with the REFERENCE constraint") Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            Throw ex
        End If

    End Sub

    Private Sub DoDelete_ManageDbException_ThrowItemInUseError(ByVal ex As Data.Common.DbException)
        Dim msg As String
        msg = String.Format(My.Resources.ItemCurrentlyInUse, "Organization Level")
        ' The original DbException is kept as the inner exception of the user-facing message.
        Throw New UniqueException(msg, ex)
    End Sub

    Private Sub Do_Select(ByVal modelState As ModelState)

        Dim level As Integer = CInt(modelState.HashTable("LevelNumber"))
        Dim builderHlpr As DisplayBuilderHelper = New DisplayBuilderHelper()
        Dim levelTable As New Unique.CAIRS.Common.Schema.OrgLevel

        ' The filter item selects the row whose level number equals the requested one.
        Dim item As Item = New Item(levelTable.Fn(SchemaOrgLevel.Fields.LevelNumber), "=", level, DbType.Byte)
        Dim ds As DataSet = builderHlpr.BuildDisplayDataByUserPrivileges("OrgLevel.InsertUpdate", m_UserPrivs, item)
        modelState.HashTable("DataSet") = ds
        Dim lastOrgLevel As Integer = GetNextOrgLevel()

        ' The entry is added when absent and replaced otherwise, so after this call it holds the
        ' highest level read during the call.
        If modelState.HashTable("HighestOrgLevel") Is Nothing Then
            modelState.HashTable.Add("HighestOrgLevel", lastOrgLevel)
        Else
            modelState.HashTable("HighestOrgLevel") = lastOrgLevel
        End If
    End Sub

    Private Sub Do_Update(ByVal modelState As ModelState)

        Dim daoHlpr As New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter
        Dim levelTable As New Unique.CAIRS.Common.Schema.OrgLevel
        Dim rowsAffected As Integer

        adapter = daoHlpr.GetAdapterWithCommandBuilder()
        Dim conn As Data.Common.DbConnection = daoHlpr.DB.CreateConnection()

        Dim sqlCmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHlpr)
        ' This SELECT of all columns gives the adapter the table shape from which its command
        ' builder can derive the insert, update and delete statements.
        sqlCmd.AddRawSQLText("Select * from " & levelTable.TableName)
        adapter.SelectCommand = sqlCmd.BuildDbCommand
        adapter.SelectCommand.Connection = conn

        Dim ds As DataSet = CType(modelState.HashTable("DataSet"), DataSet)
        ' Update writes only the rows of the first table whose state is Added, Modified or
        ' Deleted, and returns how many were affected; a DataSet with no tables fails at
        ' Tables(0).
        rowsAffected = adapter.Update(ds.Tables(0))

    End Sub

    Private Sub Do_List(ByVal modelState As ModelState)

        Dim daoHlpr As New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter
        Dim levelTable As New Unique.CAIRS.Common.Schema.OrgLevel
        Dim ds As New DataSet

        adapter = daoHlpr.GetAdapterWithCommandBuilder()
        Dim conn As Data.Common.DbConnection = daoHlpr.DB.CreateConnection()

        Dim sqlCmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHlpr)
        ' Only the number and name columns are read, ordered by level number so the list runs from
        ' the lowest level upward.
        sqlCmd.AddRawSQLText("SELECT " & levelTable.TableName & "." & levelTable.Fn(SchemaOrgLevel.Fields.LevelNumber) & ",")
        sqlCmd.AddRawSQLText(levelTable.TableName & "." & levelTable.Fn(SchemaOrgLevel.Fields.LevelName) & " ")

        sqlCmd.AddRawSQLText(" FROM " & levelTable.TableName)
        sqlCmd.AddRawSQLText(" ORDER BY " & levelTable.TableName & "." & levelTable.Fn(SchemaOrgLevel.Fields.LevelNumber))

        adapter.SelectCommand = sqlCmd.BuildDbCommand
        adapter.SelectCommand.Connection = conn
        adapter.Fill(ds)

        Dim lastOrgLevel As Integer = GetNextOrgLevel()

        ' Removing and then adding replaces any earlier DataSet entry, such as one left by
        ' Do_Select, with the freshly filled list.
        If modelState.HashTable("DataSet") IsNot Nothing Then
            modelState.HashTable.Remove("DataSet")
        End If
        modelState.HashTable.Add("DataSet", ds)

        ' As in Do_Select, the highest level is added or overwritten so the caller can tell which
        ' listed level is deletable.
        If modelState.HashTable("HighestOrgLevel") Is Nothing Then
            modelState.HashTable.Add("HighestOrgLevel", lastOrgLevel)
        Else
            modelState.HashTable("HighestOrgLevel") = lastOrgLevel
        End If

    End Sub

End Class
