' Shows Class of Restriction records in the generic list and details form, bound to the
' SwitchClassOfRestriction action set under either a default or a caller-supplied caption. New
' rows get their SwitchGuid from the tree controller's PrimarySearchGuid. After each successful
' save, the Class_Of_Restriction column header is set back to the action set's custom caption.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.DTO
Imports Unique.Utilities

Partial Public Class FrmClassOfRestriction
	Inherits CAIRS.FrmGenericListDetails

#Region " Constructors "

	Public Sub New()
		MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchClassOfRestriction, "Class of Restriction"), True, True)
		InitializeComponent()
	End Sub

	Public Sub New(customCaption As String)
		MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchClassOfRestriction, customCaption), True, True)
		InitializeComponent()
	End Sub

#End Region

#Region " Worker Functions "

	Protected Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As ControlUtilities.GridTreeController.UniqueGridTreeController
		' Keeps the base-created controller in m_treeController so that the AfterRowAdded handler
		' below is wired to it.
		m_treeController = MyBase.CreateTreeController(grid, p_actionSet)
		Return m_treeController
	End Function

	Private Sub m_treeController_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
		e.rowManagerForNewRow.UpdateFieldIfFound(Schema.SwitchClassOfRestriction.Fields.SwitchGuid.ToString, m_treeController.PrimarySearchGuid)
	End Sub

	Protected Overrides Function DoSave() As Boolean
		Dim retBool As Boolean = MyBase.DoSave
		If retBool = FALSE Then
			Return retBool
		End If

		' Runs only after a successful base save, so a form built with a custom caption keeps that
		' label on the column header.
		Me.TreeController.m_ultraGridControl.Rows.Band.Columns(Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString).Header.Caption = Me.m_actionSet.CustomCaption

		Return retBool
	End Function

#End Region

End Class
