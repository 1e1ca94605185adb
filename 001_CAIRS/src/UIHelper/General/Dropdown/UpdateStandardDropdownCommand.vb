' Dropdown refresh command that requests the general "DropDownList.LIST" action and hands back the
' table it returns.
Imports Unique.Utilities
Imports Unique.CoreBase.Binding.ADONet
Imports System.Data
Imports System.Collections.Generic
Imports Unique.CoreBase.Binding.General

Namespace UIHelper.General.Dropdown
	Public Class UpdateStandardDropdownCommand
		Inherits Unique.CoreBase.Binding.ADONet.Tools.UpdateDropdownTableCommandBase


		Public Sub New(ByVal p_targetRow As Unique.CoreBase.Binding.General.ITargetRow, ByVal p_friendlyDataName As String)
			MyBase.New(p_targetRow, p_friendlyDataName)
		End Sub



		''' <summary>
		''' Returns the DropDownSet table from the model state whatever field name is passed, so
		''' every caller receives the single table the action produced.
		''' </summary>
		Public Overrides Function GetDropdownTable(ByVal fieldName As String) As System.Data.DataTable
			Dim dropdownName As String = Unique.CoreBase.Binding.ADONet.Properties.DropDownTableName(fieldName)
			Return CType(Me.ModelState.HashTable("DropDownSet"), DataTable)
		End Function

		Public Overrides ReadOnly Property ActionKey() As String
			Get
				Return "DropDownList.LIST"
			End Get
		End Property

	End Class
End Namespace
