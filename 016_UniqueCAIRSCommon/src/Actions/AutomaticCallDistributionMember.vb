' Defines the action-key strings for automatic call distribution members and supplies them to the
' shared action registry. Every key is a compile-time constant made by appending a verb suffix to
' ClassName, so callers can compare against the constants directly. The IActionBasic properties
' expose the six basic keys, and GetAllActions passes this object to AddBasicActionsToHashTable
' before adding two more keys when sub-actions are requested. DisplayList gives access to a
' display-key object that is built once per instance.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
	Public Class AutomaticCallDistributionMember
		Implements IActionClass
		Implements IActionBasic

#Region "Constants"
		Public Const ClassName As String = "AutomaticCallDistributionMember"

		Public Const Insert As String = ClassName & ".INSERT"
		Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
		Public Const Update As String = ClassName & ".UPDATE"
		Public Const Delete As String = ClassName & ".DELETE"
		Public Const List As String = ClassName & ".LIST"
		Public Const [Select] As String = ClassName & ".SELECT"
		''' <summary>
		''' Built on Select rather than ClassName, so the value is
		''' "AutomaticCallDistributionMember.SELECT.GetAcdByDirectoryLineTable"; renaming either
		''' parent constant changes this key too.
		''' </summary>
		Public Const GetAcdByDirectoryLineTable As String = [Select] & ".GetAcdByDirectoryLineTable"
		''' <summary>
		''' Nests under InsertBegin, giving
		''' "AutomaticCallDistributionMember.INSERT.BEGIN.GetAcdInsertBegin".
		''' </summary>
		Public Const GetAcdInsertBegin As String = InsertBegin & ".GetAcdInsertBegin"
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
				' Uses the runtime type name, so a subclass would report its own name instead of
				' ClassName.
				Return FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
			Dim hash As New Hashtable

			AddBasic.AddBasicActionsToHashTable(hash, Me, includeSubActions)

			' The two extra keys are added only when sub-actions are requested, and both use the
			' same Client, Server and Database Execute list.
			If includeSubActions Then
				AddBasic.AddActionToHashTable(hash, GetAcdByDirectoryLineTable, New Execute() {Execute.Client, Execute.Server, Execute.Database})
				AddBasic.AddActionToHashTable(hash, GetAcdInsertBegin, New Execute() {Execute.Client, Execute.Server, Execute.Database})
			End If

			Return hash
		End Function

		Private m_displayList As Display.Keys.AutomaticCallDistributionMember.DisplayList
		Public ReadOnly Property DisplayList As Display.Keys.AutomaticCallDistributionMember.DisplayList
			Get
				' Created on the first read and then reused, so every caller of this instance gets
				' one shared DisplayList.
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.AutomaticCallDistributionMember.DisplayList
				End If

				Return m_displayList
			End Get
		End Property

	End Class
End Namespace
