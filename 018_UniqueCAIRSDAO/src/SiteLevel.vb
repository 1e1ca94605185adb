' Handles site-level requests by dispatching each action key to a private handler that reads from
' and writes to the ModelState's HashTable. Site levels form a numbered hierarchy: insert-begin
' offers one above the current highest Level_Number, and delete accepts only that highest level,
' both through GetNextSiteLevel. Display-based handlers use the privileges saved by
' ProcessRequest, while update, delete and list work directly through DAOHelper adapters and
' commands.
Imports Unique.Framework.DAO
Imports Unique.CAIRS.DAO.DAOHelper
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports System.Data.Common

Public Class SiteLevel
    Implements Unique.CAIRS.DAO.IDAOHandler

    Private m_UserPrivs As Common.Privileges
    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Unique.CAIRS.Common.Privileges) Implements Unique.CAIRS.DAO.IDAOHandler.ProcessRequest
        m_UserPrivs = p_privileges
        Dim action As String = p_modelState.ActionKey

        Select Case action
            Case "SiteLevel.INSERT.BEGIN" : Do_InsertBegin(p_modelState)
            Case "SiteLevel.INSERT" : Do_Insert(p_modelState)
            Case "SiteLevel.DELETE" : Do_Delete(p_modelState)
            Case "SiteLevel.SELECT" : Do_Select(p_modelState)
            Case "SiteLevel.UPDATE" : Do_Update(p_modelState)
            Case "SiteLevel.LIST" : Do_List(p_modelState)
            ' Any key not listed is an error, reported with the key formatted into the
            ' InvalidAction resource message.
            Case Else
                Throw New Exception(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select

    End Sub
    ''' <summary>
    ''' Returns an empty InsertUpdate display schema plus the suggested number for the new level.
    ''' With levels 1 to 3 present, GetNextSiteLevel gives 3 and NextSiteLevel becomes 4.
    ''' </summary>
    Private Sub Do_InsertBegin(ByVal p_modelState As ModelState)
        Dim displayBuilder As New DisplayBuilderHelper
        Dim retDs As DataSet = displayBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, "SiteLevel.InsertUpdate", Me.m_UserPrivs)
        Dim nextSiteLevel As Integer = GetNextSiteLevel()

        p_modelState.HashTable.Item("DataSet") = retDs
        p_modelState.HashTable.Add("NextSiteLevel", nextSiteLevel + 1)
    End Sub
    ''' <summary>
    ''' Returns the current highest Level_Number via MAX, not that value plus one. Do_InsertBegin
    ''' adds 1 itself, and Do_Delete compares against the raw maximum.
    ''' </summary>
    Private Function GetNextSiteLevel() As Integer
        Dim db As New DAOHelper
        Dim cmd As System.Data.Common.DbCommand
        Dim schema As New Common.Schema.SiteLevel
        Dim qb As New DAOHelper.DAOCommandBuilder(db)

        qb.AddRawSQLText("SELECT MAX(" & schema.Fn(Common.Schema.SiteLevel.Fields.Level_Number) & ") as High ")
        qb.AddRawSQLText(" FROM " & schema.TableName)
        cmd = qb.BuildDbCommand

        ' On an empty table MAX returns NULL, which fails the Integer conversion and lands in
        ' the Catch, so the first level offered is 1. Any other database error propagates.
        Try
            Dim retval As Integer = db.DB.ExecuteScalar(cmd)
            Return retval
        Catch ex As InvalidCastException
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds an unfiltered, unordered SELECT of every SiteLevel column.
    ''' </summary>
    Private Function GetSiteLevelsCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim sSchema As New Common.Schema.SiteLevel
        Dim qb As New DAOHelper.DAOCommandBuilder(doHelper)

        qb.AddRawSQLText("SELECT " & sSchema.TableName & ".*")
        qb.AddRawSQLText(" FROM " & sSchema.TableName)
        Return qb.BuildDbCommand
    End Function

    ''' <summary>
    ''' Inserts the rows of the supplied DataSet through the InsertUpdate display and reports the
    ''' Boolean outcome under "ReturnValue".
    ''' </summary>
    Private Sub Do_Insert(ByVal modelState As ModelState)
        Dim displayBuilder As New DisplayBuilderHelper
        Dim ds As DataSet = CType(modelState.HashTable("DataSet"), DataSet)
        Dim id As Boolean = displayBuilder.InsertDataForDisplay(ds, "SiteLevel.InsertUpdate")
        modelState.HashTable.Add("ReturnValue", id)
    End Sub

    ''' <summary>
    ''' Only the bottom of the hierarchy can be removed. With levels 1, 2 and 3, deleting 3
    ''' proceeds, while deleting 2 throws because 2 differs from the highest value, 3.
    ''' </summary>
    Private Sub Do_Delete(ByVal modelState As ModelState)
        Dim rowID As Integer = modelState.HashTable(Common.Schema.SiteLevel.Fields.Level_Number.ToString)
        Dim highest As Integer = GetNextSiteLevel()

        If highest <> rowID Then Throw New UniqueException("Can not delete this Site Level.  Must be at bottom of heirarchy.")

        Dim db As New DAOHelper
        Dim schema As New Common.Schema.SiteLevel
        Dim ds As New DataSet
        Dim da As DbDataAdapter = db.GetAdapterWithCommandBuilder
        Dim conn As DbConnection = db.DB.CreateConnection
        Dim qb As DAOHelper.DAOCommandBuilder
        Dim numRows As Integer
        Dim cmd As System.Data.Common.DbCommand

        qb = New DAOHelper.DAOCommandBuilder(db)
        qb.AddRawSQLText("DELETE ")
        qb.AddRawSQLText(" FROM " & schema.TableName)
        qb.AddRawSQLText(" WHERE ")
        qb.AddSQLExpression(schema.Fn(Common.Schema.SiteLevel.Fields.Level_Number), "=", rowID, DbType.Int16)

        cmd = qb.BuildDbCommand
        ' Database errors during the delete are translated, so a level still referenced elsewhere
        ' surfaces as an in-use message rather than a raw constraint error.
        Try
            db.DB.ExecuteNonQuery(cmd)
        Catch ex As DbException
            DoDelete_ManageDbException(ex, db, rowID)
        End Try

        da.SelectCommand = qb.BuildDbCommand
        da.SelectCommand.Connection = conn
        numRows = da.Fill(ds)
    End Sub

    ''' <summary>
    ''' Recognises a reference-constraint violation by the text in the provider's message and wraps
    ''' it; any other database error is rethrown.
    ''' </summary>
    Private Sub DoDelete_ManageDbException(ByVal ex As DbException, ByVal daoHelper As DAOHelper, ByVal deleteRecordGuid As Integer)
        If ex.Message.Contains("conflicted with the REFERENCE constraint") Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
            Return
        End If
        Throw ex
    End Sub
    Private Sub DoDelete_ManageDbException_ThrowItemInUseError(ByVal ex As DbException)
        Dim msg As String
        msg = String.Format(My.Resources.ItemCurrentlyInUse, "Site Level")
        Throw New UniqueException(msg, ex)
    End Sub

    Private Sub Do_Select(ByVal modelState As ModelState)
        ' The level number arrives under the Level_Number field name and is matched as a
        ' DbType.Byte search item, so the display data holds the rows with that number.
        Dim rowID As Integer = CType(modelState.HashTable(Schema.SiteLevel.Fields.Level_Number.ToString), Integer)
        Dim displayBuilder As New DisplayBuilderHelper
        Dim sSchema As New Schema.SiteLevel
        Dim sItem As Utilities.Search.Item

        sItem = New Utilities.Search.Item(sSchema.Fn(Schema.SiteLevel.Fields.Level_Number), "=", rowID, DbType.Byte)
        Dim retDs As DataSet = displayBuilder.BuildDisplayDataByUserPrivileges("SiteLevel.InsertUpdate", m_UserPrivs, sItem)

        modelState.HashTable("DataSet") = retDs
    End Sub

    ''' <summary>
    ''' Writes back pending changes in the first table of the supplied DataSet. A DbCommandBuilder
    ''' derives INSERT, UPDATE and DELETE statements from an adapter's SelectCommand, which is why a
    ''' full-table SELECT is set before Update.
    ''' </summary>
    Private Sub Do_Update(ByVal modelState As ModelState)
        Dim numRows As Integer
        Dim db As New DAOHelper
        Dim schema As New Common.Schema.SiteLevel
        Dim da As DbDataAdapter = db.GetAdapterWithCommandBuilder
        Dim conn As DbConnection = db.DB.CreateConnection
        Dim qb As DAOHelper.DAOCommandBuilder

        qb = New DAOHelper.DAOCommandBuilder(db)
        qb.AddRawSQLText("Select * from " & schema.TableName)
        da.SelectCommand = qb.BuildDbCommand
        ' The connection is assigned but not opened here; DbDataAdapter opens a closed connection
        ' for Update and Fill and closes it again afterwards.
        da.SelectCommand.Connection = conn

        Dim ds As DataSet = CType(modelState.HashTable("DataSet"), DataSet)

        ' Rows are applied by RowState, so only added, modified or deleted rows of ds.Tables(0)
        ' reach the database; the return is the affected-row count.
        numRows = da.Update(ds.Tables(0))

    End Sub

    ''' <summary>
    ''' Lists Level_Number and Level_Name in ascending number order, so the hierarchy appears top to
    ''' bottom.
    ''' </summary>
    Private Sub Do_List(ByVal modelState As ModelState)
        Dim db As New DAOHelper
        Dim schema As New Common.Schema.SiteLevel
        Dim ds As New DataSet
        Dim da As DbDataAdapter = db.GetAdapterWithCommandBuilder
        Dim conn As DbConnection = db.DB.CreateConnection
        Dim qb As DAOHelper.DAOCommandBuilder

        qb = New DAOHelper.DAOCommandBuilder(db)
        qb.AddRawSQLText("SELECT " & schema.TableName & "." & schema.Fn(Common.Schema.SiteLevel.Fields.Level_Number) & ",")
        qb.AddRawSQLText(schema.TableName & "." & schema.Fn(Common.Schema.SiteLevel.Fields.Level_Name) & " ")
        qb.AddRawSQLText(" FROM " & schema.TableName)
        qb.AddRawSQLText(" ORDER BY " & schema.TableName & "." & schema.Fn(Common.Schema.SiteLevel.Fields.Level_Number))
        da.SelectCommand = qb.BuildDbCommand
        da.SelectCommand.Connection = conn
        da.Fill(ds)
        ' Removing any existing entry first lets Add store the new list without colliding with the
        ' old "DataSet" key.
        Dim oldds As DataSet = modelState.HashTable.Item("DataSet")
        If Not oldds Is Nothing Then modelState.HashTable.Remove("DataSet")
        modelState.HashTable.Add("DataSet", ds)

    End Sub

End Class
