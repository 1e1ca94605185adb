Public Class FrmConnectionConnectivityReport
    Inherits FrmGenericListDetails


#Region "Constructors"
	Public Sub New()
		MyBase.New(New CAIRS.ControlUtilities.Generic.UniqueActionSet("ConnectivityReport.LIST", Nothing, Nothing, Nothing, Nothing, "Connectivity Report"), True, True)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.GridSearchControl1.BannerImage = My.Resources.Images.Connections_24
	End Sub
#End Region

	Public Overrides Function LoadData(ByVal searchGuid As System.Guid) As Boolean
		Dim searchParameters As New List(Of Unique.Utilities.UniqueModelStateItem)
		searchParameters.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", GetSearchGroup(searchGuid), DbType.Object))
		Return LoadList(searchParameters)
	End Function

	Public Overrides Sub EditRecord(ByVal rowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager)
		' A row with no SetGUID is handled as a bare circuit and opened in the circuit form.
		' Otherwise the equipment set form is opened. In the circuit case CircuitGUID must hold a
		' value, since CType to Guid fails on DBNull.
		Dim setGuid As Object = rowManager.RelatedDataRow.Item(Unique.CAIRS.Common.Schema.View.ConnectivityReportView.Fields.SetGUID.ToString)
		Dim circuitGuid As Object = rowManager.RelatedDataRow.Item(Unique.CAIRS.Common.Schema.View.ConnectivityReportView.Fields.CircuitGUID.ToString)
		If setGuid.Equals(DBNull.Value) Then
			Dim frm As New Frm_SettingsCircuitMain(Nothing)
			frm.ShowForm(CType(circuitGuid, System.Guid))
		Else
			Dim setRecordHelper As New FrmSetManagementList.EditRecordHelper
			setRecordHelper.LoadDataNeededForShow(CType(setGuid, System.Guid), Me)
			setRecordHelper.ShowSetRecordFromSettings(Nothing)
		End If
	End Sub

	Public Overrides Sub LoadListAsync(ByVal searchGuid As System.Guid)

		Dim searchParameters As New List(Of Unique.Utilities.UniqueModelStateItem)
		searchParameters.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", GetSearchGroup(searchGuid), DbType.Object))
		MyBase.LoadListAsync(searchParameters)
	End Sub

	''' <summary>
	''' Builds the one filter shared by LoadData and LoadListAsync: only rows whose
	''' ConnectionGUID (the connection group) equals searchGuid, so both load paths return the same rows.
	''' </summary>
	Private Function GetSearchGroup(ByVal searchGuid As System.Guid) As Unique.Utilities.Search.Group
		Dim result As New Unique.Utilities.Search.Group
		Dim schema As New Unique.CAIRS.Common.Schema.View.ConnectivityReportView

		With result
			.AddItemToSearch(New Unique.Utilities.Search.Item(schema.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityReportView.Fields.ConnectionGUID), "=", searchGuid, DbType.Guid))
		End With

		Return result
	End Function

End Class
