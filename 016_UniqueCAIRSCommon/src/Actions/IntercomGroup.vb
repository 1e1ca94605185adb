' Supplies intercom group action keys to the shared action registry. The basic keys, ClassName
' plus a verb suffix, are exposed through the IActionBasic properties and read when GetAllActions
' passes Me to AddBasicActionsToHashTable. Two list-based keys for member trees and member lookup
' are added only when includeSubActions is true.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.ActionBase.AddBasic

Namespace Actions
	Public Class IntercomGroup
		Implements IActionClass
		Implements IActionBasic

#Region "Constants"

		Public Const ClassName As String = "IntercomGroup"

		Public Const Insert As String = ClassName & ".INSERT"
		Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
		Public Const Update As String = ClassName & ".UPDATE"
		Public Const Delete As String = ClassName & ".DELETE"
		Public Const List As String = ClassName & ".LIST"
		Public Const [Select] As String = ClassName & ".SELECT"

		''' <summary>
		''' Derived from List, so the value is "IntercomGroup.LIST.AsTreeWithMember".
		''' </summary>
		Public Const ListTreeWithMember As String = List & ".AsTreeWithMember"

		''' <summary>
		''' Also under List: "IntercomGroup.LIST.FindGroupByMember". Changing List's suffix renames
		''' both derived keys.
		''' </summary>
		Public Const FindGroupByMember As String = List & ".FindGroupByMember"


#End Region

		Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
			Get
				' The display name comes from the runtime type name, not from the ClassName
				' constant.
				Return FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
			Dim hash As New Hashtable

			' The basic keys are requested unconditionally, with includeSubActions forwarded to
			' the shared helper.
			AddBasicActionsToHashTable(hash, Me, includeSubActions)

			If includeSubActions Then
				' Both extra keys use one Execute list of Client, Server and Database.
				AddActionToHashTable(hash, ListTreeWithMember, New Execute() {Execute.Client, Execute.Server, Execute.Database})
				AddActionToHashTable(hash, FindGroupByMember, New Execute() {Execute.Client, Execute.Server, Execute.Database})
			End If

			Return hash
		End Function
	End Class
End Namespace
