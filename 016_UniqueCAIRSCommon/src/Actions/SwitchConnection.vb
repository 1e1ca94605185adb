' Exposes the SwitchConnection action keys to the action framework. Six constants hold the key
' strings, and each IActionBasic property returns the matching one. GetAllActions gives this
' instance and the includeSubActions flag to the shared basic-action helper and returns the
' Hashtable it fills.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class SwitchConnection
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "SwitchConnection"
		Public Const Insert As String = "SwitchConnection.INSERT"
		Public Const InsertBegin As String = "SwitchConnection.INSERT.BEGIN"
		Public Const Update As String = "SwitchConnection.UPDATE"
		Public Const Delete As String = "SwitchConnection.DELETE"
		''' <summary>
		''' LIST and SELECT are separate keys, 'SwitchConnection.LIST' and
		''' 'SwitchConnection.SELECT', returned by ListKey and SelectKey respectively.
		''' </summary>
		Public Const List As String = "SwitchConnection.LIST"
		Public Const [Select] As String = "SwitchConnection.SELECT"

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
				' Built from GetType().Name, so the group display name follows the class name,
				' here 'SwitchConnection'.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			' The table is created on each call, so a caller can change it without touching later
			' results.
			AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			Return hstActions
		End Function


#End Region

	End Class
End Namespace
