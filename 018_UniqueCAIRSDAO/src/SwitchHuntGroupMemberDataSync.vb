'Exclude from coverage
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Search
Imports Unique.CoreBase.Exceptions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CoreBase

''' <summary>
''' Hunt group member variant of the set sync logic. Its hooks all target the
''' SwitchHuntGroupMemberDataSyncHiPath table, and search text is resolved to a hunt group before
''' filtering.
''' </summary>
Public Class SwitchHuntGroupMemberDataSync
    Inherits ConfiguredSetDataSync

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' The source schema here is the HiPath member sync schema, matching the table that the
    ''' overrides below target.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim DAO As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchHuntGroupMemberDataSync, "SwitchHuntGroupMemberDataSync")
        DAO.ParentGuidFieldName = SwitchSyncCommonFields.SyncProjectGUID.ToString
        DAO.DeleteFieldName = SwitchSyncCommonFields.SyncProjectGUID.ToString
        DAO.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchHuntGroupMemberDataSyncHiPath
        DAO.Displays.InsertUpdate = "SwitchHuntGroupMemberDataSync.InsertUpdate"
        DAO.Displays.List = "SwitchHuntGroupMemberDataSync.List"
        Return DAO
    End Function

    ''' <summary>
    ''' Maps this class's key prefix onto the inherited handlers; other keys fall through to the
    ''' base.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchHuntGroupMemberDataSync.LIST.GetStatusCounts"
                DoGetStatusCounts(p_modelState)
            Case "SwitchHuntGroupMemberDataSync.UPDATE.SetGoodRecordsToInProcess"
                DoSetGoodRecordsToInProcess(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Counts come from the HiPath member sync table, whatever name the caller passes.
    ''' </summary>
    Protected Overrides Function GetCounts(ByVal projectGuid As Guid, ByVal tableName As String) As DataTable
        Return MyBase.GetCounts(projectGuid, "SwitchHuntGroupMemberDataSyncHiPath")
    End Function

    ''' <summary>
    ''' The processing check uses the same HiPath member sync table as the counts.
    ''' </summary>
    Protected Overrides Function IsProcessing(ByVal projectGuid As Guid, ByVal tableName As String) As Boolean
        Return MyBase.IsProcessing(projectGuid, "SwitchHuntGroupMemberDataSyncHiPath")
    End Function

    ''' <summary>
    ''' The update targets the same HiPath table, so counts, the processing check and the update
    ''' stay consistent.
    ''' </summary>
    Protected Overrides Function SetRecordsToInProcess(ByVal projectGuid As Guid, ByVal tableName As String, ByVal searchCriteriaText As String, ByVal notInSwitch As Boolean) As Integer
        Return MyBase.SetRecordsToInProcess(projectGuid, "SwitchHuntGroupMemberDataSyncHiPath", searchCriteriaText, notInSwitch)
    End Function

    ''' <summary>
    ''' Looks up the hunt group by ARS code on its own command, run at once before the outer UPDATE.
    ''' The UPDATE is then filtered by that group's GUID.
    ''' </summary>
    Protected Overrides Sub AddAdditionalSearchCriteria(ByVal projectGuid As Guid, ByVal cmdBldr As Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder, ByVal searchText As String, ByVal notInSwitch As Boolean)
        'Only searches by the hunt group ARS code
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim Cmd As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(DAO)
        Cmd.AddRawSQLText("SELECT GUID FROM SwitchHuntGroupHiPath WHERE ")
        Cmd.AddSQLExpression(SwitchHuntGroupHiPath.Fields.ARS_Code.ToString, "=", searchText, DbType.String)
        Dim dbCmd As System.Data.Common.DbCommand = Cmd.BuildDbCommand(True)
        ' ExecuteScalar returns the GUID from the first returned row when several hunt groups
        ' share the code, and no value when none match.
        Dim targetID As Object = DAO.DB.ExecuteScalar(dbCmd)
        ' The looked-up GUID is passed as a parameter, not inlined, and is compared with the
        ' member's hunt group GUID column.
        cmdBldr.AddSQLExpression(SwitchHuntGroupMemberHiPath.Fields.SwitchHuntGroupGUID.ToString, "=", targetID, DbType.Guid)
    End Sub

End Class
