' Finds a number plan listing's GUID from a switch GUID and a directory number, after adjusting
' the number for the switch's standard directory prefix. LoadGuid first calls TranslateNumber,
' which gets the switch from a one-entry cache, strips the prefix when present and may log the
' change. It then fills the two parameters of the command built at construction and runs it as a
' scalar. Both the switch DTO and the diagnostic setting stay on the instance, so a long-lived
' instance keeps reusing them.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.DTO.Table
Imports Unique.Utilities.DateTimeHelper
Imports Unique.Utilities.GuidHelper
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Framework.Logging
Imports Unique.Utilities

Namespace Helpers.DAOCore.ConfigSetSync
Public Class SelectNumberGUIDBySwitchNumber
    Inherits DataLoaderByGUID(Of NumberPlanListingAndSwitch)

#Region "Construction"

    Public Sub New()
        Me.InitProperties()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
        Me.InitProperties()
    End Sub

    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
        Me.InitProperties()
    End Sub

    Public Sub New(ByVal p_cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
        MyBase.New(p_cnx)
        Me.InitProperties()
    End Sub

    Private Sub InitProperties()
        Me.InitCommand()
    End Sub

#End Region

#Region "implementation"

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddRawSQLText("SELECT " & Sch.Fn(NumberPlanListingAndSwitch.Fields.GUID, True) & " FROM " & Sch.ViewName)
        sqlBuilder.AddWhereClause()
        ' Parameter 0 is the switch GUID and parameter 1 the directory number; LoadGuid relies on
        ' this order.
        sqlBuilder.AddSQLExpression(Sch.Fn(NumberPlanListingAndSwitch.Fields.SwitchGUID, False), "=", Guid.Empty, System.Data.DbType.Guid)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddSQLExpression(Sch.Fn(NumberPlanListingAndSwitch.Fields.Directory_Number, False), "=", String.Empty, System.Data.DbType.String)
    End Sub

    Public Function LoadGuid(ByVal switchGUID As Guid, ByVal number As String) As Guid
        number = TranslateNumber(switchGUID, number)
        m_dbCommand.Parameters(0).Value = switchGUID
        m_dbCommand.Parameters(1).Value = number
        Return ObjectToGuid(Me.DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
    End Function

    ''' <summary>
    ''' Strips the prefix only when it is non-empty and the number starts with it. With prefix "555"
    ''' and number "5551234" the result is "1234"; otherwise the number comes back unchanged.
    ''' </summary>
    Public Function TranslateNumber(ByVal switchGUID As Guid, ByVal number As String) As String
        Dim switchDTO As DTO.Table.Switch.DTOBasic = GetSwitchDTO(switchGUID)
        If (Not String.IsNullOrEmpty(switchDTO.StandardDirectoryPrefix)) AndAlso number.StartsWith(switchDTO.StandardDirectoryPrefix) Then
            Dim redefinedNumber As String = number.Substring(switchDTO.StandardDirectoryPrefix.Length)
            If (InDiagnosticMode()) Then
                StandardActions.LogServiceMessage(String.Format("Diagnostic Sync Log.  Directory Number changed from {0} to {1}.", number, redefinedNumber), "NumberPlanListing.SELECT", System.Diagnostics.EventLogEntryType.SuccessAudit, "cairs.net", 0, String.Format("Diagnostic Log - Number Plan Lookup - Incoming Number Adjusted.  Set {0} to False in System Settings to stop logging this message.", "Diagnostic Logging"), Nothing)
            End If
            number = redefinedNumber
        End If
        Return number
    End Function

    ''' <summary>
    ''' Holds the last switch looked up. Consecutive calls for the same switch skip the query, and a
    ''' different GUID replaces the cached switch.
    ''' </summary>
    Private m_lastSwitchDTO As DTO.Table.Switch.DTOBasic
    Private Function GetSwitchDTO(ByVal switchGUID As Guid) As DTO.Table.Switch.DTOBasic
        If m_lastSwitchDTO IsNot Nothing Then
            If m_lastSwitchDTO.GUID = switchGUID Then
                Return m_lastSwitchDTO
            End If
        End If
        m_lastSwitchDTO = CommonQuery(Of DTO.Table.Switch.DTOBasic).Single(switchGUID)
        Return m_lastSwitchDTO
    End Function

    ''' <summary>
    ''' Loaded once per instance. When no "Diagnostic Logging" setting exists, a default DTO with
    ''' value False is kept, so the missing setting is not queried again on each call.
    ''' </summary>
    Private m_settingDiagnosticDTO As Unique.DTO.Table.SystemSettings.DTOBasic
    Private Function InDiagnosticMode() As Boolean
        If m_settingDiagnosticDTO Is Nothing Then
            m_settingDiagnosticDTO = CommonQuery(Of Unique.DTO.Table.SystemSettings.DTOBasic).TrySingle("Diagnostic Logging", "Setting_Name")
            If (m_settingDiagnosticDTO Is Nothing) Then
                m_settingDiagnosticDTO = New Unique.DTO.Table.SystemSettings.DTOBasic
                m_settingDiagnosticDTO.SettingValue = False.ToString
            End If
        End If
        Return ConvHelper.TryBoolean(m_settingDiagnosticDTO.SettingValue, False)
    End Function
#End Region


End Class
End Namespace
