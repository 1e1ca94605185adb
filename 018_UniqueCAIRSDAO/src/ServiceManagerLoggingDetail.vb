' Provides data access for service manager log detail rows, listed under a parent log through the
' action class's display list. Do_Insert takes field values from the model state's HashTable,
' keyed by the schema's field names. It fills a new row in a DataTable fetched with a shared
' select and saves that row through a data adapter built on the same select. The Boolean result
' goes back under ReturnValue. ResetAllLogs deletes every detail row belonging to one parent log.
Imports Unique.DTO.View

Public Class ServiceManagerLoggingDetail
    Inherits DAOBase

#Region "Settings"
    Private Shared m_actionClass As CAIRS.Common.Actions.ServiceManagerLoggingDetail


    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        ' The shared action class is replaced on each construction and then read for the parent
        ' field name and the list display.
        m_actionClass = New CAIRS.Common.Actions.ServiceManagerLoggingDetail

        Dim so As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Service Manager Logs")
        so.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        so.SourceSchema = New CAIRS.Common.Schema.ServiceManagerLoggingDetail
        so.Displays.InsertUpdate = "ServiceManagerLoggingDetail.InsertUpdate"
        so.Displays.ListClass = m_actionClass.DisplayList

        Settings = so
    End Function

#End Region

    Public Shared Sub Do_Insert(ByVal p_modelState As Utilities.ModelState)
        Dim exLogSchema As New CAIRS.Common.Schema.ServiceManagerLoggingDetail

        ' Parent log key, converted by ObjectToGuid from whatever the HashTable holds under that
        ' field name.
        Dim srvMgrLogGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID)))

        Dim Module_Name As String = CType(p_modelState.HashTable(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.System)), String)
        Dim Exception_Type As String = CType(p_modelState.HashTable(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.FullException)), String)
        Dim Message As String = CType(p_modelState.HashTable(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.Message)), String)
        Dim ParentMethod As String = CType(p_modelState.HashTable(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.Action)), String)
        Dim StackTrace As String = CType(p_modelState.HashTable(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.Description)), String)

        Dim dtServiceExceptionLog As DataTable = GetServiceExceptionLog_Blank()
        Dim newDataRow As DataRow = dtServiceExceptionLog.NewRow

        newDataRow(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID)) = Guid.NewGuid
        newDataRow(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID)) = srvMgrLogGUID
        newDataRow(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.Date_Time)) = Now

        ' Empty or missing text fields are stored as "(undefined)" rather than left blank.
        newDataRow(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.System)) = CreateNonNullString(Module_Name)
        newDataRow(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.FullException)) = CreateNonNullString(Exception_Type)
        newDataRow(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.Message)) = CreateNonNullString(Message)
        newDataRow(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.Action)) = CreateNonNullString(ParentMethod)
        newDataRow(exLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.Description)) = CreateNonNullString(StackTrace)


        dtServiceExceptionLog.Rows.Add(newDataRow)

        ' True when the adapter reports at least one affected row.
        Dim returnValue As Boolean = UpdateServiceExceptionLog(dtServiceExceptionLog)
        p_modelState.HashTable.Add("ReturnValue", returnValue)
    End Sub


    ''' <summary>
    ''' Runs the shared select so the returned table carries the detail table's columns for NewRow
    ''' to use.
    ''' </summary>
    Private Shared Function GetServiceExceptionLog_Blank() As DataTable
        Dim doh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim myDataSet As New DataSet
        Dim cmd As System.Data.Common.DbCommand = GetServiceExceptionLog_BlankCommand(doh)

        ' Only the first table of the result is used.
        myDataSet = doh.DB.ExecuteDataSet(cmd)

        Return myDataSet.Tables(0)
    End Function

    ''' <summary>
    ''' Used by both the blank fetch and UpdateServiceExceptionLog, so the adapter's select matches
    ''' the table the new row was built in.
    ''' </summary>
    Private Shared Function GetServiceExceptionLog_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim svmExLogSchema As New CAIRS.Common.Schema.ServiceManagerLoggingDetail
        Dim cmd As New DAOHelper.DAOCommandBuilder(doHelper)
        cmd.AddRawSQLText("SELECT * From " & svmExLogSchema.TableName)
        cmd.AddRawSQLText(" WHERE ")
        cmd.AddSQLExpression(svmExLogSchema.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID), "=", Guid.Empty, DbType.Guid)
        Return cmd.BuildDbCommand(True)
    End Function

    Private Shared Function UpdateServiceExceptionLog(ByVal dtServiceExceptionLog As DataTable) As Boolean
        Dim doh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim adapter As System.Data.Common.DbDataAdapter

        ' A new, unopened connection is attached here, and DbDataAdapter.Update opens and closes a
        ' closed connection itself.
        Dim myConn As System.Data.Common.DbConnection = doh.DB.CreateConnection
        Dim myCmd As System.Data.Common.DbCommand = GetServiceExceptionLog_BlankCommand(doh)
        adapter = doh.GetAdapterWithCommandBuilder()
        adapter.SelectCommand = myCmd
        adapter.SelectCommand.Connection = myConn

        ' Writes each added row of the table. With the single row from Do_Insert, a successful
        ' write returns 1.
        Dim numRowsAffected As Integer = adapter.Update(dtServiceExceptionLog)
        Return numRowsAffected > 0
    End Function

    ''' <summary>
    ''' VB's = treats Nothing as equal to String.Empty, so both Nothing and "" become the
    ''' replacement. For example, Nothing gives "(undefined)" and "x" passes through unchanged.
    ''' </summary>
    Private Shared Function CreateNonNullString(ByVal strValue As String, Optional ByVal nullReplacementValue As String = "(undefined)") As String
        Dim validatedString As String = strValue
        If strValue = String.Empty Then
            validatedString = nullReplacementValue
        End If
        Return validatedString
    End Function

    ''' <summary>
    ''' This needs to be called from the service manager
    ''' 
    ''' DELETE BEFORE THE SRVLOGDTL ARE DELETED
    ''' </summary>
    Friend Shared Sub ResetAllLogs(ByVal srvMgrLogGUID As Guid)
        Dim sch As New CAIRS.Common.Schema.ServiceManagerLoggingDetail
        Dim fnServiceManagementLogGUID As String = sch.Fn(CAIRS.Common.Schema.ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID)

        Dim DOH As New DAOHelper(Nothing, Nothing, Nothing)
        Dim myCmd As New DAOHelper.DAOCommandBuilder(DOH)

        myCmd.AddRawSQLText("Delete From " & sch.TableName)
        myCmd.AddRawSQLText(" WHERE ")
        myCmd.AddSQLExpression(fnServiceManagementLogGUID, "=", srvMgrLogGUID, DbType.Guid)
        ' Runs at once through the new DAOHelper, and the count of deleted rows is discarded.
        DOH.DB.ExecuteNonQuery(myCmd.BuildDbCommand(True))
    End Sub

End Class
