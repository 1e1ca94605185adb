' Gives the action framework the SwitchClassOfService keys. The constants hold the key strings and
' the IActionBasic properties return them. ActionGroupName derives a display name from the runtime
' type, and GetAllActions returns a new Hashtable filled by the shared basic-action helper from
' this instance.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class SwitchClassOfService
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "SwitchClassOfService"
		Public Const Insert As String = "SwitchClassOfService.INSERT"
		''' <summary>
		''' InsertBegin differs from Insert only by the '.BEGIN' suffix, so the two stay distinct
		''' keys; e.g. 'SwitchClassOfService.INSERT' and 'SwitchClassOfService.INSERT.BEGIN'.
		''' </summary>
		Public Const InsertBegin As String = "SwitchClassOfService.INSERT.BEGIN"
		Public Const Update As String = "SwitchClassOfService.UPDATE"
		Public Const Delete As String = "SwitchClassOfService.DELETE"
		Public Const List As String = "SwitchClassOfService.LIST"
		Public Const [Select] As String = "SwitchClassOfService.SELECT"

#Region "IActionClass Members"

		Public ReadOnly Property DeleteKey() As System.String Implements IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey() As System.String Implements IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey() As System.String Implements IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey() As System.String Implements IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey() As System.String Implements IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey() As System.String Implements IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName() As System.String Implements IActionClass.ActionGroupName
			Get
				' Formats 'SwitchClassOfService', the runtime type name, rather than the ClassName
				' constant.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			' includeSubActions is passed straight through, because this class defines no
			' sub-action keys.
			AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			Return hstActions
		End Function

#End Region

	End Class
End Namespace
