' Declares the SwitchRequestParameterDetailed action keys and returns them through IActionBasic.
' Five keys are constants, while the update key is written as a literal inside UpdateKey.
' GetAllActions fills a new Hashtable by passing this instance and the includeSubActions flag to
' the shared basic-action helper.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class SwitchRequestParameterDetailed
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "SwitchRequestParameterDetailed"
		Public Const List As String = "SwitchRequestParameterDetailed.LIST"
		Public Const Delete As String = "SwitchRequestParameterDetailed.DELETE"

		Public Const Insert As String = "SwitchRequestParameterDetailed.INSERT"
		''' <summary>
		''' InsertBegin is the Insert key plus '.BEGIN', and separate properties return the two.
		''' </summary>
		Public Const InsertBegin As String = "SwitchRequestParameterDetailed.INSERT.BEGIN"

		Public Const [Select] As String = "SwitchRequestParameterDetailed.SELECT"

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
				' No Update constant exists, so code wanting this key must read UpdateKey. The
				' literal also needs editing if the prefix changes.
				Return "SwitchRequestParameterDetailed.UPDATE"
			End Get
		End Property

		Public ReadOnly Property ActionGroupName() As System.String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			' No sub-actions are declared, so the flag is forwarded unchanged.
			AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			Return hstActions
		End Function

#End Region

	End Class
End Namespace
