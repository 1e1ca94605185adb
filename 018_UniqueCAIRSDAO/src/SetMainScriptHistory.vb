' Manages scheduled script history for a set: it lists rows from a history view filtered by set
' GUID, writes edited start dates back to switch requests, and cancels requests that have not
' started. Settings builds the helper that the base class is constructed with. The base class
' dispatches the standard action keys to the Do* overrides, and ManageCustomActionKey catches the
' one extra cancel key. Update and cancel skip the base write path and run their own UPDATE
' statements through a new DAOHelper.
Imports Unique.CAIRS.Common

Public Class SetMainScriptHistory
    Inherits DAOBase
    Sub New()
        ' Settings is Shared because instance members cannot be used in the arguments to
        ' MyBase.New.
        MyBase.New(Settings)
    End Sub


    Private Shared Function Settings() As DAOBaseHelper
        Dim opt As New DAOBaseHelper("SetMainScriptHistory", DAOBaseHelper.Options.None)

        ' History rows come back ordered by start date.
        opt.PrimarySortField = Schema.View.SetMainScriptHistory.Fields.Start_Date.ToString

        ' DoUpdate casts SourceSchema to this view type, and DoInsert replaces it with the
        ' association schema on the same instance.
        opt.SourceSchema = New Schema.View.SetMainScriptHistory

        'Set up Actions
        opt.Actions.ListKey = "SetMainScriptHistory.LIST"
        opt.Actions.InsertKey = "SetMainScriptHistory.INSERT"
        opt.Actions.UpdateKey = "SetMainScriptHistory.UPDATE"

        opt.Displays.InsertUpdate = "ScheduledScripts.InsertUpdate"
        opt.Displays.List = "ScheduledScripts.List"
        Return opt
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Unique.Utilities.ModelState)
        Dim strAction As String = p_modelState.ActionKey

        Select Case strAction

            ' Only this key is handled here; every other key, including the standard ones, goes to
            ' the base class.
            Case "SetMainScriptHistory.UPDATE.CancelScheduledRequest"
                Do_CancelScheduledRequest(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        ' Inserts write through the association schema rather than the view used for listing.
        m_settings.SourceSchema = New Schema.SetMainScriptHistoryAssoc
        MyBase.DoInsert(p_modelState)
    End Sub

    ''' <summary>
    ''' Keeps only rows whose SetGUID equals the GUID in the model state, so the caller passes a set
    ''' GUID here, and stores the result under "DataSet".
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        'Set the group
        Dim grpMain As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])

        'Search for it
        grpMain.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.View.SetMainScriptHistory.Fields.SetGUID.ToString, "=", p_modelState.HashTable("GUID"), DbType.Guid))

        'Get it
        Dim _listDataSet As DataSet = DoList_WithSearch(p_modelState, grpMain)

        ' Hashtable.Add throws if the model state already holds a "DataSet" entry.
        p_modelState.HashTable.Add("DataSet", _listDataSet)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        Dim viewSchema As Schema.View.SetMainScriptHistory = CType(m_settings.SourceSchema, Schema.View.SetMainScriptHistory)

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        ' GetChanges returns only rows changed since the last AcceptChanges, or Nothing when there
        ' are none, so an unedited grid does no database work.
        Dim changes As DataTable = ds.Tables(viewSchema.ViewName).GetChanges()

        If changes Is Nothing Then Return

        ' Each changed row becomes its own UPDATE, so two edited rows run two statements. Only
        ' Start_Date is written back, keyed by RequestGUID, and other edited columns are ignored.
        For i As Integer = 0 To changes.Rows.Count - 1
            Dim dr As DataRow = changes.Rows(i)
            Dim id As Guid = CType(dr(viewSchema.Fn(Schema.View.SetMainScriptHistory.Fields.RequestGUID)), Guid)
            Dim startDate As DateTime = CDate(dr(viewSchema.Fn(Schema.View.SetMainScriptHistory.Fields.Start_Date)))
            UpdateStartDate(id, startDate)

        Next
    End Sub

    ''' <summary>
    ''' Builds an UPDATE on the switch request table that sets StartDate to a parameter and matches
    ''' the row whose GUID equals requestId.
    ''' </summary>
    Private Sub UpdateStartDate(requestId As Guid, startDate As DateTime)
        Dim requestSchema As New Schema.SwitchRequest
        Dim dao = New DAOHelper(Nothing, Nothing, Nothing)
        Dim update = New DAOHelper.DAOCommandBuilder(dao)
        update.AddRawSQLText($"UPDATE {requestSchema.TableName} SET {requestSchema.Fn(Schema.SwitchRequest.Fields.StartDate, False)} = ")
        update.AddSQLParameter(requestSchema.Fn(Schema.SwitchRequest.Fields.StartDate, False), startDate, DbType.DateTime)

        update.AddRawSQLText(" WHERE ")
        update.AddSQLExpression(requestSchema.Fn(Schema.SwitchRequest.Fields.GUID, False), "=", requestId, DbType.Guid)

        Dim updateCmd As System.Data.Common.DbCommand = update.BuildDbCommand(True)
        dao.DB.ExecuteNonQuery(updateCmd)
    End Sub

    ''' <summary>
    ''' Cancels a switch request only while its status is 0. The key check runs first so a missing
    ''' GUID fails before the Guid cast. It then reads the status, rejects a missing row or any
    ''' other status, and sets the status to Cancelled. The read and the write are separate
    ''' commands.
    ''' </summary>
    Private Sub Do_CancelScheduledRequest(p_modelState As Utilities.ModelState)
        'Get GUID
        If Not p_modelState.HashTable.Contains("GUID") Then
            Throw New ArgumentNullException("GUID is a required field")
        End If

        Dim reqId As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim requestSchema As New Schema.SwitchRequest
        Dim dao = New DAOHelper(Nothing, Nothing, Nothing)

        Dim select1 = New DAOHelper.DAOCommandBuilder(dao)
        select1.AddRawSQLText($"SELECT {requestSchema.Fn(Schema.SwitchRequest.Fields.STATUS, False)} FROM {requestSchema.TableName} WHERE ")
        select1.AddSQLExpression(requestSchema.Fn(Schema.SwitchRequest.Fields.GUID, False), "=", reqId, DbType.Guid)
        Dim statusCmd As System.Data.Common.DbCommand = select1.BuildDbCommand(True)
        Dim statusValue As Object = dao.DB.ExecuteScalar(statusCmd)
        ' ExecuteScalar returns Nothing when no row matches the GUID.
        If statusValue Is Nothing Then
            Throw New InvalidOperationException("No switch request matches this GUID.")
        End If
        Dim status As Integer = CInt(statusValue)
        ' Status 0 is the only value that lets the cancel go ahead; 1, 2 or any other value is
        ' rejected.
        If status <> 0 Then
            Throw New InvalidOperationException("This request has started processing.")
        End If

        Dim update = New DAOHelper.DAOCommandBuilder(dao)

        update.AddRawSQLText($"UPDATE {requestSchema.TableName} SET {requestSchema.Fn(Schema.SwitchRequest.Fields.STATUS, False)} = ")
        ' The enum member is sent as an Int32 parameter to match the integer status read above.
        update.AddSQLParameter(requestSchema.Fn(Schema.SwitchRequest.Fields.STATUS, False), DTO.Table.SwitchRequest.ProcessStatus.Cancelled, DbType.Int32)
        update.AddRawSQLText(" WHERE ")
        update.AddSQLExpression(requestSchema.Fn(Schema.SwitchRequest.Fields.GUID, False), "=", reqId, DbType.Guid)

        Dim updateCmd As System.Data.Common.DbCommand = update.BuildDbCommand(True)
        dao.DB.ExecuteNonQuery(updateCmd)
    End Sub

End Class
