' Shows the list/detail form for SwitchWarmLineIndex records, using that entity's action set with
' the caption "Warmline Index" or one the caller supplies. The inherited form builds the grid tree
' controller, and the override keeps it in m_treeController so that each row added through the
' grid gets its SwitchGUID set to the controller's primary search GUID, which ties it to the
' parent switch record.
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema

Public Class FrmSwitchWarmLineIndex
	Inherits FrmGenericListDetails

	Public Sub New()
		MyBase.New(New UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchWarmLineIndex(), "Warmline Index"), True, True)
		InitializeComponent()
	End Sub
	Public Sub New(customCaption As String)
		MyBase.New(New UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchWarmLineIndex(), customCaption), True, True)
		InitializeComponent()
	End Sub

	''' <inheritdoc />
	Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As UniqueActionSet) As UniqueGridTreeController
		'call my base to create the tree
		m_treeController = MyBase.CreateTreeController(grid, p_actionSet)

		'Return the tree itself for more customization
		Return m_treeController
	End Function

	''' <summary>
	''' Runs only once CreateTreeController has assigned m_treeController, because that assignment
	''' hooks this handler; the SwitchGUID is written only if the new row's manager finds that
	''' field.
	''' </summary>
	Private Sub m_treeController_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
		'Assign the FK to my parent record.
		e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.SwitchWarmLineIndex.Fields.SwitchGUID.ToString, m_treeController.PrimarySearchGuid)
	End Sub
End Class
