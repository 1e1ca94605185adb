Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

''' <summary>
''' The configured sets of a switch (SetManagement.LIST kept to the switch's sets); a set opens
''' in its set form, as in the set management list.
''' </summary>
Public Class FrmSetManagementListDetail
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New UniqueActionSet("SetManagement.LIST", Nothing, Nothing, Nothing, Nothing, "Sets"), False, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Overrides Function LoadData(ByVal searchGuid As System.Guid) As Boolean
        Dim searchParameters As New List(Of UniqueModelStateItem)
        searchParameters.Add(New UniqueModelStateItem("SearchController_SearchGroup", GetSearchGroup(searchGuid), DbType.Object))
        Return LoadList(searchParameters)
    End Function

    Public Overrides Sub EditRecord(ByVal rowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager)
        Dim setGuid As Object = rowManager.RelatedDataRow.Item(SetManagementList.Fields.GUID.ToString)
        If setGuid Is Nothing OrElse setGuid.Equals(DBNull.Value) Then Return

        Dim setRecordHelper As New FrmSetManagementList.EditRecordHelper
        setRecordHelper.LoadDataNeededForShow(CType(setGuid, System.Guid), Me)
        ' The list is reloaded when the set form closes, so it shows the saved set.
        setRecordHelper.ShowSetRecordFromSettings(AddressOf ReloadAfterSetClosed)
    End Sub

    Private Sub ReloadAfterSetClosed()
        ReloadData()
    End Sub

    ''' <summary>Only the sets of the switch (ASW_SwitchGUID).</summary>
    Private Function GetSearchGroup(ByVal switchGuid As System.Guid) As Unique.Utilities.Search.Group
        Dim result As New Unique.Utilities.Search.Group
        Dim schema As New SetManagementList
        result.AddItemToSearch(New Unique.Utilities.Search.Item(schema.Fn(SetManagementList.Fields.SwitchGUID, False), "=", switchGuid, DbType.Guid))
        Return result
    End Function

End Class
