' Data access for the security monitor table of logged-in users, built on DAOBase. Besides setting
' up the base list and insert/update displays, it formats the Heartbeat column as date-only after
' a list and deletes the monitor record whose GUID is held in the caller's privileges. It also
' runs a background cleanup in two steps. First it removes monitor rows whose heartbeat has not
' moved for longer than a configurable timeout. Then it deletes user monitor rows whose window
' GUID no longer matches any remaining monitor GUID, so the order of the two steps matters.
Imports Microsoft.VisualBasic
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Binding.ADONet.Properties
Imports Unique.CAIRS.DAO.DAOBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Search
Imports Unique.Meta.Process
Imports System.Data
Imports system.Runtime.CompilerServices
Imports Unique.Framework.CESService
Imports Unique.Framework
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.DAO.DAOBase.DAOExceptionManagerHelper
Imports Unique.DTO.Table.SystemUserMonitor
Imports Unique.DTO.Table.SecurityMonitor

Public Class SecurityMonitor
    Inherits DAOBase
    ''' <summary>
    ''' Shared by all instances and reassigned each time Settings runs, so it holds the action
    ''' object built for the most recent construction.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.SecurityMonitor
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.SecurityMonitor()
        Dim settingsTmp As New DAOBaseHelper(m_actionClass, "Logged in users")
        settingsTmp.SourceSchema = New Common.Schema.SecurityMonitor
        settingsTmp.Displays.InsertUpdate = "SecurityMonitor.InsertUpdate"
        settingsTmp.Displays.ListClass = New Common.Display.Keys.SecurityMonitor.DisplayList
        Return settingsTmp
    End Function
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim theActionKey As String = p_modelState.ActionKey
        MyBase.ManageCustomActionKey(p_modelState)
    End Sub
    ''' <summary>
    ''' The base DoList must run first because it is what leaves the result DataSet in the model
    ''' state. This code then expects that DataSet to hold at least one table with a Heartbeat
    ''' column.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoList(p_modelState)
        Dim schema As New Common.Schema.SecurityMonitor
        Dim resultSet As DataSet = p_modelState.HashTable("DataSet")
        Dim table As DataTable = resultSet.Tables(0)
        Common.Display.Properties.ColumnDataFormat(table.Columns(schema.Fn(Common.Schema.SecurityMonitor.Fields.Heartbeat))) = DataFormat.DateOnly
    End Sub
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)
        MyBase.DoDelete(p_ModelState)
    End Sub
    ''' <summary>
    ''' Finds the monitor rows matching the SecurityMonitorGUID in the caller's Privileges and marks
    ''' each one deleted. A single update then removes them; if no row matches, the update has
    ''' nothing to write.
    ''' </summary>
    Public Sub Do_DeleteFromAnotherDAOClass(ByVal p_ModelState As ModelState)
        Dim schema As New Common.Schema.SecurityMonitor
        Dim privs As Common.Privileges = CType(p_ModelState.HashTable("Privileges"), Common.Privileges)
        Dim existingGuid As Guid = privs.SecurityMonitorGUID
        Dim searchItem As New Unique.Utilities.Search.Item(schema.Fn(Common.Schema.SecurityMonitor.Fields.GUID), "=", existingGuid, DbType.Guid, "", SimpleSqlFunctionType.none)
        Dim existingTable As DataTable = DoSelectWithoutDisplay(schema.TableName, searchItem, True)
        For Each row As DataRow In existingTable.Rows
            row.Delete()
        Next
        DoUpdateWithoutDisplay(existingTable, Nothing)
    End Sub
    ''' <summary>
    ''' The two cleanups run in a fixed order, because edit indicators are judged against the
    ''' monitor rows left after the first cleanup. Their two counts are then reported in one summary
    ''' message through the progress helper.
    ''' </summary>
    Public Sub DoHeartbeatValidation_CESProcess(ByVal p_modelState As ModelState)
        Using progress As New ServiceLogHelper(p_modelState)
            Dim totalMonitorIndicators As Integer = DeleteLoggedOutUserMonitorIndicators(progress)
            Dim totalEditIndicators As Integer = DeleteLoggedOutEditIndicators(progress)
            progress.UpdateMessage(String.Format("Removed {0} logged out user {1} and {2} logged out user edit indicator {3}.", totalMonitorIndicators, StringManip.MakePluralIfNeeded("record", totalMonitorIndicators), totalEditIndicators, StringManip.MakePluralIfNeeded("record", totalEditIndicators)), Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard, True)
        End Using
    End Sub
    ''' <summary>
    ''' HeartbeatVerification holds the Heartbeat value seen on the previous run, so equal values
    ''' mean the heartbeat has not advanced since then. Example with a timeout of 10: if both
    ''' columns hold 09:00, a run at 09:15 deletes the row because 09:10 &lt; 09:15, while a run at
    ''' 09:05 keeps it.
    ''' </summary>
    Private Function DeleteLoggedOutUserMonitorIndicators(ByVal progress As ServiceLogHelper) As Integer
        Dim schema As New Common.Schema.SecurityMonitor
        Dim table As DataTable = DoSelectWithoutDisplay(schema.TableName, True)
        Dim lastAccessed As DateTime
        Dim currentAccessed As DateTime
        Dim deletedCount As Integer = 0
        For Each row As DataRow In table.Rows
            DbPause.CheckPauseOrShutdown()
            lastAccessed = IsItDBNull.GetDate(row(schema.Fn(Common.Schema.SecurityMonitor.Fields.Heartbeat)))
            currentAccessed = IsItDBNull.GetDate(row(schema.Fn(Common.Schema.SecurityMonitor.Fields.HeartbeatVerification)))
            If currentAccessed = lastAccessed Then
                ' The timeout in minutes comes from the "Security Monitor TimeOut After" system
                ' setting, with 10 passed as the fallback value.
                Dim actionKeyTimeoutValue As Integer = SystemSetting.LoadStandard.GetInteger("Security Monitor TimeOut After", 10)
                If DateAdd(DateInterval.Minute, actionKeyTimeoutValue, currentAccessed) < Now Then
                    row.Delete()
                    deletedCount += 1
                End If
            ElseIf currentAccessed = DateTime.MinValue OrElse currentAccessed <> lastAccessed Then
                row(schema.Fn(Common.Schema.SecurityMonitor.Fields.HeartbeatVerification)) = lastAccessed
            End If
        Next
        ' One update writes both the deleted rows and the refreshed verification values; the
        ' returned count covers deletions only.
        DoUpdateWithoutDisplay(table, Nothing)
        Return deletedCount
    End Function
    ''' <summary>
    ''' Runs a raw DELETE that removes user monitor rows whose window GUID is not among the GUIDs in
    ''' the security monitor table. It returns the affected-row count reported by ExecuteNonQuery.
    ''' </summary>
    Private Function DeleteLoggedOutEditIndicators(ByVal progress As ServiceLogHelper) As Integer

        Dim manager As Root.DAOCore.IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cb As ICommandBuilder = manager.CreateCommandBuilder()
        Dim monitorSchema As New Unique.DTO.Table.SecurityMonitor.SchemaName()
        Dim userMonitor As New Unique.DTO.Table.SystemUserMonitor.SchemaName()
        ' The SQL has the form "DELETE FROM userTable WHERE windowGuid NOT IN (SELECT guid FROM
        ' monitorTable)", with names supplied by the two schema objects.
        cb.Append(String.Format("DELETE FROM {0} WHERE " & ControlChars.NewLine &
                            "			{1} NOT IN (SELECT {2} FROM {3})", userMonitor.TableOrViewName(), _
                                                            userMonitor.FnWindowGUID(True), _
                                                            monitorSchema.FnGUID(True), _
                                                            monitorSchema.TableOrViewName()))
        Using dbCommand As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
            Dim result As Integer = manager.ExecutionManager.ExecuteNonQuery(dbCommand)
            Return result
        End Using
    End Function
End Class
