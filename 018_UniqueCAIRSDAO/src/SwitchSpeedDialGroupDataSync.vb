' Reuses the set sync counting, processing check and update logic for speed dial group sync
' records. It supplies its own helper settings and action key prefix. Each table-name hook ignores
' the name it is given and uses SwitchSpeedDialGroupDataSync, so all three queries hit that table.
' Extra search text is matched only against the speed dial member Number column, instead of the
' three-way match in the base class.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Search
Imports Unique.CoreBase.Exceptions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Public Class SwitchSpeedDialGroupDataSync
    Inherits ConfiguredSetDataSync

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Same shape as the base defaults, but with the speed dial group action, schema and display
    ''' names.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim DAO As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchSpeedDialGroupDataSync, "SwitchSpeedDialGroupDataSync")
        DAO.ParentGuidFieldName = SwitchSyncCommonFields.SyncProjectGUID.ToString
        DAO.DeleteFieldName = SwitchSyncCommonFields.SyncProjectGUID.ToString
        DAO.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchSpeedDialGroupDataSync
        DAO.Displays.InsertUpdate = "SwitchSpeedDialGroupDataSync.InsertUpdate"
        DAO.Displays.List = "SwitchSpeedDialGroupDataSync.List"
        Return DAO
    End Function

    ''' <summary>
    ''' Maps this class's key prefix onto the inherited handlers. Unknown keys go to the base, which
    ''' still also answers the ConfiguredSetDataSync keys.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchSpeedDialGroupDataSync.LIST.GetStatusCounts"
                DoGetStatusCounts(p_modelState)
            Case "SwitchSpeedDialGroupDataSync.UPDATE.SetGoodRecordsToInProcess"
                DoSetGoodRecordsToInProcess(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Replaces the view name passed in by DoGetStatusCounts with this class's table.
    ''' </summary>
    Protected Overrides Function GetCounts(ByVal projectGuid As Guid, ByVal tableName As String) As DataTable
        Return MyBase.GetCounts(projectGuid, "SwitchSpeedDialGroupDataSync")
    End Function

    Protected Overrides Function IsProcessing(ByVal projectGuid As Guid, ByVal tableName As String) As Boolean
        Return MyBase.IsProcessing(projectGuid, "SwitchSpeedDialGroupDataSync")
    End Function

    ''' <summary>
    ''' The update targets the same table as the counts, so the two stay consistent.
    ''' </summary>
    Protected Overrides Function SetRecordsToInProcess(ByVal projectGuid As Guid, ByVal tableName As String, ByVal searchCriteriaText As String, ByVal notInSwitch As Boolean) As Integer
        Return MyBase.SetRecordsToInProcess(projectGuid, "SwitchSpeedDialGroupDataSync", searchCriteriaText, notInSwitch)
    End Function

    ''' <summary>
    ''' The column name is unqualified and is the same in both modes, because the notInSwitch flag
    ''' is not used here.
    ''' </summary>
    Protected Overrides Sub AddAdditionalSearchCriteria(ByVal projectGuid As Guid, ByVal cmdBldr As Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder, ByVal searchText As String, ByVal notInSwitch As Boolean)
        'Only searches by the switch data DN number.
        cmdBldr.AddSQLExpression(Common.Schema.SwitchSpeedDialGroupMember.Fields.Number.ToString, "=", searchText, DbType.String)
    End Sub
End Class
