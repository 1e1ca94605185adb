' Reuses the set sync counting, processing check and update logic for number plan sync records. It
' supplies its own helper settings and action key prefix. Each table-name hook ignores the name it
' is given and uses NumberPlanDataSync, so all three queries run against that table. Extra search
' text is matched only against the directory number column, instead of the three-way match in the
' base class.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Search
Imports Unique.CoreBase.Exceptions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CoreBase

Public Class NumberPlanDataSync
    Inherits ConfiguredSetDataSync

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Same shape as the base defaults, but with the number plan action, schema and display names.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim DAO As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.NumberPlanDataSync, "NumberPlanDataSync")
        DAO.ParentGuidFieldName = SwitchSyncCommonFields.SyncProjectGUID.ToString
        DAO.DeleteFieldName = SwitchSyncCommonFields.SyncProjectGUID.ToString
        DAO.SourceSchema = New Unique.CAIRS.Common.Schema.NumberPlanDataSync
        DAO.Displays.InsertUpdate = "NumberPlanDataSync.InsertUpdate"
        DAO.Displays.List = "NumberPlanDataSync.List"
        Return DAO
    End Function

    ''' <summary>
    ''' Maps this class's key prefix onto the inherited handlers. Unknown keys go to the base, which
    ''' still also answers the ConfiguredSetDataSync keys.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "NumberPlanDataSync.LIST.GetStatusCounts"
                DoGetStatusCounts(p_modelState)
            Case "NumberPlanDataSync.UPDATE.SetGoodRecordsToInProcess"
                DoSetGoodRecordsToInProcess(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Replaces the view name passed in by DoGetStatusCounts with this class's table.
    ''' </summary>
    Protected Overrides Function GetCounts(ByVal projectGuid As Guid, ByVal tableName As String) As DataTable
        Return MyBase.GetCounts(projectGuid, "NumberPlanDataSync")
    End Function

    Protected Overrides Function IsProcessing(ByVal projectGuid As Guid, ByVal tableName As String) As Boolean
        Return MyBase.IsProcessing(projectGuid, "NumberPlanDataSync")
    End Function

    Protected Overrides Function SetRecordsToInProcess(ByVal projectGuid As Guid, ByVal tableName As String, ByVal searchCriteriaText As String, ByVal notInSwitch As Boolean) As Integer
        Return MyBase.SetRecordsToInProcess(projectGuid, "NumberPlanDataSync", searchCriteriaText, notInSwitch)
    End Function

    ''' <summary>
    ''' The column name is used unqualified, so it has to exist in the UPDATE's target table. The
    ''' notInSwitch flag does not change which column is searched.
    ''' </summary>
    Protected Overrides Sub AddAdditionalSearchCriteria(ByVal projectGuid As Guid, ByVal cmdBldr As Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder, ByVal searchText As String, ByVal notInSwitch As Boolean)
        'Only searches by DN_MAIN (Directory Number)
        cmdBldr.AddSQLExpression(Schema.NumberPlanMain.Fields.DN_Main.ToString, "=", searchText, DbType.String)
    End Sub

End Class
