' Names the action keys for the ClassOfRestrictionName group and exposes them to the action
' framework through IActionClass and IActionBasic. Each IActionBasic property returns one
' constant. GetAllActions passes this instance to the shared basic-action helper, so the returned
' Hashtable is built from those same keys.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class ClassOfRestrictionName
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "ClassOfRestrictionName"
		Public Const Insert As String = "ClassOfRestrictionName.INSERT"
		''' <summary>
		''' InsertBegin is the Insert key with '.BEGIN' appended, so renaming the group means
		''' changing both strings together.
		''' </summary>
		Public Const InsertBegin As String = "ClassOfRestrictionName.INSERT.BEGIN"
		Public Const Update As String = "ClassOfRestrictionName.UPDATE"
		Public Const Delete As String = "ClassOfRestrictionName.DELETE"
		Public Const List As String = "ClassOfRestrictionName.LIST"
		Public Const [Select] As String = "ClassOfRestrictionName.SELECT"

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
				' Takes the runtime type name ('ClassOfRestrictionName' here) rather than the
				' ClassName constant, so a derived class would pass its own name to the formatter.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			' includeSubActions is only forwarded, because this group declares no extra sub-action
			' keys.
			AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            Return hstActions
        End Function

#End Region

    End Class

End Namespace
