' Lists connectivity report rows for a single building and opens the matching editor for a chosen
' row. Both load paths, synchronous and asynchronous, wrap the same search group in a model-state
' item named "SearchController_SearchGroup" and pass it to the base list loader. The search group
' keeps only rows whose BuildingGUID equals the given guid. Editing picks between two forms
' depending on whether the row's SetGUID is null.
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities.Search
Imports Unique.Utilities

Public Class FrmBuildingConnectivityReport
  Inherits FrmGenericListDetails

  Public Sub New()
    MyBase.New(New UniqueActionSet("ConnectivityReport.LIST", Nothing, Nothing, Nothing, Nothing, "Connectivity Report"), True, True)
    InitializeComponent()
    ' GridSearchControl1 is set only after InitializeComponent, because the designer code creates
    ' that control.
    GridSearchControl1.BannerImage = My.Resources.Images.Connections_24
  End Sub
  Public Overrides Function LoadData(searchGuid As Guid) As Boolean
    Dim modelState = New List(Of UniqueModelStateItem)
    modelState.Add(New UniqueModelStateItem("SearchController_SearchGroup", GetSearchGroup(searchGuid), DbType.Object, False))
    Return MyBase.LoadList(modelState)
  End Function

  Public Overrides Sub EditRecord(ByVal rowManager As UniqueRowManager)
    ' lClli holds the row's SetGUID and lSetGuid holds its CircuitGUID, and the branch below
    ' relies on that pairing.
    Dim lClli = rowManager.RelatedDataRow(View.ConnectivityReportView.Fields.SetGUID.ToString)
    Dim lSetGuid = rowManager.RelatedDataRow(View.ConnectivityReportView.Fields.CircuitGUID.ToString)
    ' A row without a set (SetGUID) opens circuit settings for the row's CircuitGUID. Otherwise the
    ' set record is opened by its SetGUID.
    If lClli.Equals(System.DBNull.Value) Then
      Dim _spawnForm = New Frm_SettingsCircuitMain(Nothing, 0L, Nothing)
      ' CType to Guid needs CircuitGUID to be non-null here, since a DBNull value cannot be cast
      ' and would throw.
      _spawnForm.ShowForm(CType(lSetGuid, Guid))
    Else
      Dim _editCliInfoCommand = New FrmSetManagementList.EditRecordHelper()
      ' The helper receives the SetGUID before ShowSetRecordFromSettings is called on it.
      _editCliInfoCommand.LoadDataNeededForShow(CType(lClli, Guid), Me)
      _editCliInfoCommand.ShowSetRecordFromSettings(Nothing)
    End If
  End Sub
  Public Overrides Sub LoadListAsync(ByVal searchGuid As Guid)
    Dim modelState = New List(Of UniqueModelStateItem)
    modelState.Add(New UniqueModelStateItem("SearchController_SearchGroup", GetSearchGroup(searchGuid), DbType.Object, False))
    MyBase.LoadListAsync(modelState)
  End Sub
  ''' <summary>
  ''' Both LoadData and LoadListAsync use this filter, so synchronous and asynchronous loads return
  ''' the same rows, limited to the chosen building.
  ''' </summary>
  Private Function GetSearchGroup(ByVal searchGuid As Guid) As Group
    Dim searchGroup As New Group(SearchOperator.And)
    Dim herrenSchema As New View.ConnectivityReportView

    With searchGroup
      ' Compares BuildingGUID with "=" against searchGuid as a Guid parameter; because the group
      ' uses And, any item added later would narrow the result further.
      .AddItemToSearch(New Item(herrenSchema.[Fn](View.ConnectivityReportView.Fields.BuildingGUID, False), "=", searchGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
    End With
    Return searchGroup
  End Function

End Class
