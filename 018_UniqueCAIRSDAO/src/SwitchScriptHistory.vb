' Serves data access for switch script history: Settings ties the view schema, action keys and
' display keys to the base DAO, and requests are dispatched by action key. The plain list filters
' the history view to one GUID, newest Request_Date first, and stores the result in the model
' state's HashTable under "DataSet". Two extra keys built on the list key lead to a detail list
' and to a lookup that copies one switch request log row into the same HashTable.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.UtilityBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Public Class SwitchScriptHistory
    Inherits DAOBase


    Const ACTION_KEY As String = "SwitchScriptHistory"
    ''' <summary>
    ''' List actions use this key; the custom actions below are matched by appending ".LogData" or
    ''' ".Detail" to it.
    ''' </summary>
    Const ACTION_KEY_2 As String = "SwitchScriptHistory.LIST"
    ''' <summary>
    ''' One display key serves both the insert/update and the list displays.
    ''' </summary>
    Const DISPLAY_KEYS_LIST As String = "SwitchScriptHistory.List"

    Shared m_ActionClass As Unique.CAIRS.Common.Actions.SwitchScriptHistory
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim sett As DAOBase.DAOBaseHelper
        sett = New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchScriptHistory, ACTION_KEY)
        sett.SourceSchema = New Common.Schema.View.SwitchScriptHistory()

        sett.Actions.ListKey = ACTION_KEY_2
        ' Request_Date is the default sort field; DoList still builds its own descending order on
        ' the same field.
        sett.PrimarySortField = Common.Schema.View.SwitchScriptHistory.Fields.Request_Date.ToString()

        sett.Displays.InsertUpdate = DISPLAY_KEYS_LIST
        sett.Displays.List = DISPLAY_KEYS_LIST

        Return sett
    End Function


    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        ' For example "SwitchScriptHistory.LIST.LogData" reaches DoListLogData; any key not
        ' matched here is handed to the base class.
        Select Case p_modelState.ActionKey
            Case ACTION_KEY_2 & "." & "LogData"
                Me.DoListLogData(p_modelState)
            Case ACTION_KEY_2 & "." & "Detail"
                Me.DoDetailList(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        Dim srch As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[And])
        Dim mySchema As New Common.Schema.View.SwitchScriptHistory
        srch.AddItemToSearch(New Unique.Utilities.Search.Item(Common.Schema.View.SwitchScriptHistory.Fields.GUID.ToString(), "=", p_modelState.HashTable("GUID"), System.Data.DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        ' Newest requests come first; the clause goes through DoList_OrderByClause before the base
        ' search runs.
        Dim orderBy As String = " ORDER BY " & mySchema.Fn(Common.Schema.View.SwitchScriptHistory.Fields.Request_Date, False) & " DESC "
        Dim ds As System.Data.DataSet = MyBase.DoList_WithSearch(p_modelState, srch, m_settings.Displays.List, DoList_OrderByClause(p_modelState, orderBy), Nothing)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    Private Sub DoDetailList(ByVal p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState, New Common.Display.Keys.SwitchScriptHistory.DisplayListDetail, True)
    End Sub

    Private Sub DoListLogData(ByVal p_modelState As Utilities.ModelState)
        ' The request GUID from the model state is matched against RequestGUID in the switch
        ' request log table.
        Dim p_Guid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim duh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(duh)
        Dim mSchema As New Common.Schema.SwitchRequestLog

        cmd.AddRawSQLText("SELECT * FROM ")
        cmd.AddRawSQLText(mSchema.TableName)
        cmd.AddRawSQLText(" WHERE ")
        cmd.AddSQLExpression(mSchema.Fn(Unique.CAIRS.Common.Schema.SwitchRequestLog.Fields.RequestGUID, False), "=", p_Guid, System.Data.DbType.Guid)
        Dim dt As System.Data.DataTable
        dt = duh.FillDataTable(cmd.BuildDbCommand(True), mSchema.TableName, True, False)

        ' When the request has no log row, the model state is left as it was.
        If Not Utilities.ADOMod.IsDataTableWithRows(dt) Then
            Exit Sub
        End If
        Dim row As System.Data.DataRow = dt.Rows(0)
        Dim dc As System.Data.DataColumn



        For Each dc In dt.Columns
            ' Skipping GUID keeps the request GUID already in the HashTable from being replaced by
            ' the log row's GUID column; other columns are set by indexer, so existing entries are
            ' overwritten and only the first log row is used.
            If dc.ColumnName <> "GUID" Then
                p_modelState.HashTable(dc.ColumnName) = row(dc)
            End If
        Next

    End Sub


End Class
