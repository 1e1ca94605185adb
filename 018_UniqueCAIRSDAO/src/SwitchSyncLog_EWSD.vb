' Provides data access for EWSD switch sync log entries. Settings configures the schema, the GUID
' primary key and the display names, and the result is handed to the base constructor. Lists are
' sorted newest first, and inserts give IsMLNReport a default of 0. A select first stores the
' switch's type in the model state. The custom action CheckSwitchRequestTime finds the latest log
' time for a switch and report type and returns it in the hash table as "DueDate".
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Business
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.BusinessBase
Imports Unique.CAIRS.Common.Actions


Public Class SwitchSyncLog_EWSD
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub


    Private Shared Function Settings() As DAOBaseHelper
        Dim _s As DAOBaseHelper

        _s = New DAOBaseHelper(New Actions.SwitchSyncLog_EWSD, "SwitchSyncLog_EWSD")

        _s.SourceSchema = New Common.Schema.SwitchSyncLog_EWSD

        _s.PrimaryKeyName = Common.Schema.SwitchSyncLog_EWSD.Fields.GUID.ToString

        _s.Displays.InsertUpdate = "SwitchSyncLog_EWSD.InsertUpdate"
        _s.Displays.List = "SwitchSyncLog_EWSD.List"

        Return _s
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            ' Any other action key is passed to the base handler.
            Case "SwitchSyncLog_EWSD.LIST.CheckSwitchRequestTime"
                Do_CheckSwitchRequestTime(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Function DoList_OrderByClause() As String
        Dim _txt As String

        ' Sorts by Date_Time descending, so the most recent log entry is listed first.
        _txt = " ORDER BY " & Common.Schema.SwitchSyncLog_EWSD.Fields.Date_Time.ToString & " DESC "

        Return _txt
    End Function

    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim _ds As DataSet

        ' The base begin runs before the DataSet is taken from the hash table and its column
        ' default is changed.
        MyBase.DoInsertBegin(p_modelState)

        _ds = p_modelState.HashTable("DataSet")

        ' Rows added after this point get IsMLNReport = 0 unless a value is set explicitly.
        _ds.Tables("SwitchSyncLog_EWSD").Columns(Common.Schema.SwitchSyncLog_EWSD.Fields.IsMLNReport.ToString).DefaultValue = 0
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        Dim _switchGUID As Guid
        Dim _switchType As Integer

        _switchGUID = p_modelState.HashTable("SwitchGUID")

        _switchType = Switch.DoGetSwitchType(_switchGUID)

        ' Hashtable.Add throws on an existing key, so an existing SwitchType entry is overwritten
        ' instead.
        If p_modelState.HashTable.Contains("SwitchType") Then
            p_modelState.HashTable("SwitchType") = _switchType
        Else
            p_modelState.HashTable.Add("SwitchType", _switchType)
        End If


        MyBase.DoSelect(p_modelState)

    End Sub

    Private Sub Do_CheckSwitchRequestTime(ByVal p_modelState As Utilities.ModelState)
        Dim _switchGUID As String
        Dim _reportType As Integer
        Dim _reportDueDate As DateTime
        Dim _result As Object

        Dim _helper As DAOHelper
        Dim _cmdBldr As DAOHelper.DAOCommandBuilder

        _switchGUID = p_modelState.HashTable("SwitchGUID")
        ' ReportType is compared against the isMLNReport column, so it must hold a value that
        ' column can contain.
        _reportType = p_modelState.HashTable("ReportType")

        _helper = New DAOHelper

        _cmdBldr = New DAOHelper.DAOCommandBuilder(_helper)

        _cmdBldr.AddRawSQLText("SELECT " & Common.Schema.SwitchSyncLog_EWSD.Fields.Date_Time.ToString & " " & _
                               "FROM SwitchSyncLog_EWSD " & _
                               "WHERE ")

        _cmdBldr.AddSQLExpression(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID.ToString, "=", _switchGUID, DbType.Guid)

        _cmdBldr.AddRawSQLText(" AND ")

        _cmdBldr.AddSQLExpression(Common.Schema.SwitchSyncLog_EWSD.Fields.isMLNReport.ToString, "=", _reportType, DbType.Int32)

        ' Combined with ExecuteScalar, the descending order makes the result the latest Date_Time
        ' for that switch and report type.
        _cmdBldr.AddRawSQLText(" ORDER BY " & Common.Schema.SwitchSyncLog_EWSD.Fields.Date_Time.ToString & " DESC")

        _result = _helper.DB.ExecuteScalar(_cmdBldr.BuildDbCommand)

        _reportDueDate = _result

        ' Uses Add, so the model state must not already contain a "DueDate" key.
        p_modelState.HashTable.Add("DueDate", _reportDueDate)
    End Sub

End Class
