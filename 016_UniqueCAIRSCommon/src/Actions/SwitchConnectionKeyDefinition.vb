' Declares a list-only action group. ListKey returns the one defined key,
' 'SwitchConnectionKeyDefinition.LIST', and every other IActionBasic key property returns Nothing.
' GetAllActions still goes through the shared basic-action helper with this instance.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class SwitchConnectionKeyDefinition
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "SwitchConnectionKeyDefinition"

		Public Const List As String = "SwitchConnectionKeyDefinition.LIST"

#Region "IActionClass Members"

		''' <summary>
		''' Returns Nothing because no delete key is defined here. The insert, insert-begin, select
		''' and update properties do the same, so any caller of these properties must handle
		''' Nothing.
		''' </summary>
		Public ReadOnly Property DeleteKey() As System.String Implements IActionBasic.DeleteKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey() As System.String Implements IActionBasic.InsertBeginKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property InsertKey() As System.String Implements IActionBasic.InsertKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property ListKey() As System.String Implements IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey() As System.String Implements IActionBasic.SelectKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property UpdateKey() As System.String Implements IActionBasic.UpdateKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property ActionGroupName() As System.String Implements IActionClass.ActionGroupName
			Get
				' The display name is formatted from 'SwitchConnectionKeyDefinition', the runtime
				' type name.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			' includeSubActions is forwarded, because the class declares no sub-actions.
			AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			Return hstActions
        End Function

#End Region

    End Class

End Namespace
