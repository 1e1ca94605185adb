' Lists feature key maps, with a child band of their features, for one switch type and optionally
' one switch. The switch type picks the action sets: DMS100 and DMS1000 get list-only sets for
' both bands, while AXE, E10, EWSD and GeneralSwitch get the FeatureKeyMap actions plus insert,
' update and delete on features. The tree controller is captured in m_treeReference so that its
' events reach the handlers here, which pre-fill new maps and features and copy a chosen feature
' code's name into the row. Saving goes straight to the tree controller.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CUtil
Imports Unique.DTO
Imports Unique.Meta
Imports Unique.Utilities

Partial Public Class FrmFeatureKeyMapList
	Inherits FrmGenericListDetails

#Region " Declarations "
	''' <summary>
	''' Set in CreateTreeController_AfterTreeControllerCreated; because the field is WithEvents,
	''' that assignment connects the handlers below.
	''' </summary>
	Private WithEvents m_treeReference As ControlUtilities.GridTreeController.UniqueGridTreeController

	Private m_SwitchType As Table.Switch.SwitchType
	Private m_SwitchGuid As System.Guid

#End Region
#Region " Constructors "

	Public Sub New(ByVal switchType As Table.Switch.SwitchType, ByVal switchGuid As System.Guid)
		' MyActionSet is Shared because it runs inside the MyBase.New call, before the fields
		' below are set.
		MyBase.New(MyActionSet(switchType), TRUE, TRUE)
		InitializeComponent()

		m_SwitchType = switchType
		m_SwitchGuid = switchGuid
	End Sub

#End Region
#Region " Worker Functions "

	Private Shared Function MyActionSet(ByVal switchType As Table.Switch.SwitchType) As ControlUtilities.Generic.UniqueActionSet

		Dim actionSet As ControlUtilities.Generic.UniqueActionSet

		' For example, DMS100 yields the list-only set titled "Feature Key Maps" with the map
		' banner, while EWSD yields the FeatureKeyMap action set titled "Feature Key Templates".
		If IsReadOnlyBySwitchType(switchType) Then
			actionSet = New ControlUtilities.Generic.UniqueActionSet("FeatureKeyMap.LIST", Nothing, Nothing, Nothing, Nothing, "Feature Key Maps")
			actionSet.ImageForBanner = My.Resources.Images.Feature_Key_Map_32
		Else
			actionSet = New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.FeatureKeyMap, "Feature Key Templates")
			actionSet.ImageForBanner = My.Resources.Images.Feature_Template_24
		End If

		Return actionSet
	End Function

	Private Shared Function IsReadOnlyBySwitchType(switchType As Table.Switch.SwitchType) As Boolean
		Select Case switchType
			Case Table.Switch.SwitchType.DMS100,
				Table.Switch.SwitchType.DMS1000
				Return True

			Case Table.Switch.SwitchType.AXE,
				Table.Switch.SwitchType.E10,
				Table.Switch.SwitchType.EWSD,
				Table.Switch.SwitchType.GeneralSwitch

				Return False
		End Select

		' Any switch type not listed above shows a message and falls back to read-only, so an
		' unhandled type can't edit maps.
		DisplayMessage.ShowMessage("Switch Type not handled, should FKM for this switch type be editable? Contact Northwind Support.", MsgBoxStyle.OkOnly, Nothing)
		Return True
	End Function

	Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
		m_treeReference = treeController
		MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

		' The Features band is added after the base setup; its rows are looked up by the parent
		' map's GUID plus this form's switch type, passed as a Byte.
		Dim bandFeature As ControlUtilities.GridTreeController.ZenleMexBand = treeController.PrimaryBand.AddChildBand(ChildBandActionSet, False)
		bandFeature.BandCaption = "Features"

		bandFeature.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
		bandFeature.ParentRowSearchColumns.Add(New UniqueModelStateItem("SwitchType", m_SwitchType, DbType.Byte, False))
	End Sub

	''' <summary>
	''' Uses the same read-only test as MyActionSet: read-only types get only LIST, and the others
	''' also get INSERT, UPDATE and DELETE on the features view.
	''' </summary>
	Private Function ChildBandActionSet() As ControlUtilities.Generic.UniqueActionSet
		If IsReadOnlyBySwitchType(m_SwitchType) Then
			Return New ControlUtilities.Generic.UniqueActionSet("FeatureKeyMapFeaturesDetailed.LIST", Nothing, Nothing, Nothing, Nothing, "Features")
		Else
			Return New ControlUtilities.Generic.UniqueActionSet("FeatureKeyMapFeaturesDetailed.LIST", Nothing, "FeatureKeyMapFeaturesDetailed.INSERT", "FeatureKeyMapFeaturesDetailed.UPDATE", "FeatureKeyMapFeaturesDetailed.DELETE", "Features")
		End If
	End Function

	Private Sub m_treeReference_AfterCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeReference.AfterCellDataUpdated
	End Sub

	Private Sub m_treeReference_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeReference.AfterRowAdded
		' The new row's table name decides which defaults apply, those for a map row or those for
		' a feature row.
		Select Case e.uniqueBand.PrimaryDataTable.TableName
			Case Unique.CAIRS.Common.Schema.FeatureKeyMap.TblName
				Dim FKM As System.Data.DataRow = e.rowManagerForNewRow.RelatedDataRow
				' A new map is tied to the specific switch when one was given; when the guid is
				' Guid.Empty it is tied only to the switch type.
				If m_SwitchGuid <> System.Guid.Empty Then
					e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.FeatureKeyMap.Fields.RelatedSwitchGUID.ToString(), m_SwitchGuid)
				Else
					e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.FeatureKeyMap.Fields.Switch_Type.ToString(), m_SwitchType)
				End If

			Case Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.ViewNameShared
				' Reads the parent map row's GUID, so the new feature is linked to the map it was
				' added under.
				Dim fkmGuid As System.Guid = e.rowManagerForNewRow.ParentRowManager.RelatedDataRow(Unique.CAIRS.Common.Schema.FeatureKeyMap.Fields.GUID.ToString())

				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.FkmGUID.ToString, fkmGuid)
				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Category.ToString, Table.SwitchFeatureCode.FeatureCategory.Either) 'Don't base this on Switch
				' The name and code fields start as placeholder text equal to their field names,
				' and the flags and MaxLength start as False and 0.
				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Add_Feature_Code.ToString, "Add_Feature_Code")
				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Delete_Feature_Code.ToString, "Delete_Feature_Code")
				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Feature_Name.ToString, "Feature_Name")
				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Manufacturer_Feature_Name.ToString, "Manfacturer_Feature_Name")
				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Switch_Type.ToString, m_SwitchType)

				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Invisible.ToString, False)
				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Required.ToString, False) '>Save this to non-rental for now

				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.fkmfIsRequiredOrig.ToString, False) '>Save this to non-rental for now
				e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.MaxLength.ToString, CObj(0)) '>Save this to non-rental for now

			' Any other table gets no defaults; the exception is stored on the row manager and
			' shown to the user.
			Case Else
				e.rowManagerForNewRow.LoadDataException = New Exception("Template for adding new row not found")
				DisplayMessage.ShowMessage(e.rowManagerForNewRow.LoadDataException.Message, MsgBoxStyle.Exclamation, "Error adding new row")

		End Select
	End Sub

	Private Sub m_treeReference_BeforeCellUpdate(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.BeforeCellUpdateEventArgs) Handles m_treeReference.BeforeCellUpdate
		' When a feature code is picked, its name is looked up by key in the band's DropDown_
		' table for FeatureNameKEY; on a match Manufacturer_Feature_Name is copied from the first
		' row, and no match leaves the field unchanged.
		If e.UltraGridArgs.Cell.Column.Key = Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.FeaureCodeGUID.ToString Then
			Dim ds As DataSet = e.RowManager.RelatedBand.BandDataSet
			Dim rows() As DataRow = ds.Tables("DropDown_" & Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.FeatureNameKEY.ToString).Select(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.FeatureNameKEY.ToString & "='" & e.UltraGridArgs.NewValue.ToString & "'")
			If rows.Length > 0 Then
				e.RowManager.RelatedDataRow.Item(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Manufacturer_Feature_Name.ToString) = rows(0).Item(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.FeatureName.ToString)
			End If
		End If
	End Sub

	Private Sub m_treeReference_BeforeRowExpanded(sender As Object, e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles m_treeReference.BeforeRowExpanded
		Dim band As ControlUtilities.GridTreeController.ZenleMexBand = m_treeController.PrimaryBand.GetChildBandByKey(e.Row.Band.Key)
	End Sub

	Protected Overrides Function DoSave() As Boolean
		' Saves through the tree controller only, without calling the base DoSave.
		Return m_treeController.SaveData()
	End Function

#End Region
End Class
