' Configures a sync DAO for call pickup group records and adds two custom action keys to it. The
' shared Settings builds the helper that is passed to the base constructor, and it keys both the
' parent and the delete field on the sync project GUID. For searches, the project's switch is
' looked up first, and the search text is then resolved to one pickup group GUID within that
' switch. The count, processing and in-process overrides discard the table name they are given and
' always pass the fixed name "CallPickUpGroupDataSync" to the base.
Imports Unique.CAIRS.Common

Public Class CallPickUpGroupDataSync
    Inherits ConfiguredSetDataSync

    Public Sub New()
        MyBase.New(Settings())
    End Sub


    ''' <summary>
    ''' Shared because it is called inside the MyBase.New argument list, where instance members
    ''' cannot yet be used.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim _s As DAOBaseHelper

        _s = New DAOBaseHelper(New Common.Actions.CallPickUpGroupDataSync, "CallPickUpGroupDataSync")

        ' Parent and delete both use the sync project GUID, so records are grouped and removed per
        ' sync project.
        _s.ParentGuidFieldName = Common.Schema.SwitchSyncCommonFields.SyncProjectGUID.ToString
        _s.DeleteFieldName = Common.Schema.SwitchSyncCommonFields.SyncProjectGUID.ToString

        _s.SourceSchema = New Common.Schema.CallPickUpGroupDataSync

        _s.Displays.InsertUpdate = "CallPickUpGroupDataSync.InsertUpdate"
        _s.Displays.List = "CallPickUpGroupDataSync.List"

        Return _s
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        ' Only these two keys are handled here. Any other key falls through to the base handler.
        Select Case p_modelState.ActionKey

            Case "CallPickUpGroupDataSync.LIST.GetStatusCounts"
                DoGetStatusCounts(p_modelState)

            Case "CallPickUpGroupDataSync.UPDATE.SetGoodRecordsToInProcess"
                DoSetGoodRecordsToInProcess(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub AddAdditionalSearchCriteria(ByVal projectGuid As System.Guid, _
                                                        ByVal cmdBldr As _
                                                        Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder, ByVal searchText As String, ByVal notInSwitch As Boolean)

        Dim cpugHelper As New CallPickUpGroup()
        ' The pickup group is resolved per switch, so the same search text can give different
        ' GUIDs in different projects.
        Dim cpuGuid As Guid = cpugHelper.GetCpuGuid(searchText, CType(GetSwitchGuidByProjectGuid(projectGuid), System.Guid))

        ' When notInSwitch is True, the filter uses the field name with "_CAIRS" appended, for
        ' example CallPickUpGroupGUID_CAIRS rather than the plain column.
        If (notInSwitch = True) Then
            cmdBldr.AddSQLExpression(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString() & "_CAIRS", "=", cpuGuid, DbType.Guid)
        Else
            cmdBldr.AddSQLExpression(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString(), "=", cpuGuid, DbType.Guid)

        End If
    End Sub

    ''' <summary>
    ''' Runs SELECT SwitchGUID FROM the SwitchSyncProject table WHERE GUID = projectGuid and returns
    ''' the first column of the first row as Object. It assumes the project row exists, because
    ''' Rows(0) fails on an empty table.
    ''' </summary>
    Private Function GetSwitchGuidByProjectGuid(ByVal projectGuid As Guid) As Object
        Dim _helper As New DAOHelper
        Dim _cmdBldr As New DAOHelper.DAOCommandBuilder(_helper)
        Dim _command As System.Data.Common.DbCommand
        Dim _table As DataTable = Nothing

        _cmdBldr.AddRawSQLText("SELECT " & Schema.SwitchSyncProject.Fields.SwitchGUID.ToString)
        _cmdBldr.AddFromClause()
        _cmdBldr.AddRawSQLText(Schema.SwitchSyncProject.TblName)
        _cmdBldr.AddWhereClause()
        _cmdBldr.AddSQLExpression(Schema.SwitchSyncProject.Fields.GUID.ToString, "=", projectGuid, DbType.Guid)

        _command = _cmdBldr.BuildDbCommand
        DataTableLoader.FillTable(_table, _helper, _command)
        Return _table.Rows(0).Item(0)
    End Function


    Protected Overrides Function GetCounts(ByVal projectGuid As System.Guid, ByVal tableName As String) As System.Data.DataTable
        ' The incoming tableName is ignored, so the counts always come from
        ' CallPickUpGroupDataSync.
        Return MyBase.GetCounts(projectGuid, "CallPickUpGroupDataSync")
    End Function

    Protected Overrides Function IsProcessing(ByVal projectGuid As System.Guid, ByVal tableName As String) As Boolean
        Return MyBase.IsProcessing(projectGuid, "CallPickUpGroupDataSync")
    End Function

    Protected Overrides Function SetRecordsToInProcess(ByVal projectGuid As System.Guid, ByVal tableName As String, ByVal searchCriteriaText As String, ByVal notInSwitch As Boolean) As Integer
        Return MyBase.SetRecordsToInProcess(projectGuid, "CallPickUpGroupDataSync", searchCriteriaText, notInSwitch)
    End Function

End Class
