' Publishes the SwitchClassOfRestriction action keys through IActionBasic and IActionClass. Each
' key property returns one constant built from the group name plus an operation. GetAllActions
' fills a new Hashtable by passing this instance to the shared basic-action helper.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class SwitchClassOfRestriction
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "SwitchClassOfRestriction"
		''' <summary>
		''' Each key string starts with the ClassName value and a dot, e.g.
		''' 'SwitchClassOfRestriction' + '.DELETE', so keep the prefix in step with ClassName.
		''' </summary>
		Public Const Insert As String = "SwitchClassOfRestriction.INSERT"
		Public Const InsertBegin As String = "SwitchClassOfRestriction.INSERT.BEGIN"
		Public Const Update As String = "SwitchClassOfRestriction.UPDATE"
		Public Const Delete As String = "SwitchClassOfRestriction.DELETE"
		Public Const List As String = "SwitchClassOfRestriction.LIST"
		Public Const [Select] As String = "SwitchClassOfRestriction.SELECT"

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
				' The name comes from GetType at run time, so it matches the class name
				' 'SwitchClassOfRestriction' even though the ClassName constant is not read.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			' Only the basic actions are added, and includeSubActions is forwarded unchanged.
			AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			Return hstActions
		End Function

#End Region

	End Class
End Namespace
