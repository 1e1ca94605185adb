' Defines the ClassOfServiceName action keys and serves them to the action framework through
' IActionBasic and IActionClass. Every key is the group name plus an operation suffix such as
' '.UPDATE' or '.LIST', and each key property returns its matching constant. GetAllActions gives
' this instance to a shared helper to fill a new Hashtable.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class ClassOfServiceName
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "ClassOfServiceName"
		Public Const Insert As String = "ClassOfServiceName.INSERT"
		Public Const InsertBegin As String = "ClassOfServiceName.INSERT.BEGIN"
		Public Const Update As String = "ClassOfServiceName.UPDATE"
		Public Const Delete As String = "ClassOfServiceName.DELETE"
		Public Const List As String = "ClassOfServiceName.LIST"
		''' <summary>
		''' The brackets escape the Select keyword, so the constant can have the same name as its
		''' operation.
		''' </summary>
		Public Const [Select] As String = "ClassOfServiceName.SELECT"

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
				' Formats the runtime type name, so the display name follows the class name even
				' though ClassName is not read here.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			' A new Hashtable is created on each call, so a caller may change the result without
			' affecting later calls.
			AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			Return hstActions
		End Function

#End Region

	End Class
End Namespace
