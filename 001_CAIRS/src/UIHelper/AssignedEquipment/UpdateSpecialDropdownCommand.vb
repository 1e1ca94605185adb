' Dropdown refresh command that keeps the base dropdown-table update behaviour and changes only
' the model action it requests.
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.CoreBase.Binding.ADONet
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Adapter
Imports Infragistics.Win.UltraWinGrid

Namespace UIHelper.AssignedEquipment
	Public Class UpdateSpecialDropdownCommand
		Inherits Unique.CoreBase.Binding.ADONet.Tools.UpdateDropdownTableCommandBase


		Public Sub New(ByVal p_targetRow As Unique.CoreBase.Binding.General.ITargetRow, ByVal p_friendlyDataName As String)
			MyBase.New(p_targetRow, p_friendlyDataName)
		End Sub

		''' <summary>
		''' Action key sent through the model state so the target row's dropdown is filled from the
		''' assigned equipment and service item list.
		''' </summary>
		Public Overrides ReadOnly Property ActionKey() As String
			Get
				Return "EquipmentServiceAssignedItem.LIST.GetDropdown"
			End Get
		End Property

	End Class

End Namespace
