' Declares action keys for billed inventory detail, a read-only group with a list and a summary
' list. Besides IActionClass and IActionBasic, it implements IActionSummaryList, whose
' ListSummaryKey returns the summary key. The delete, insert, insert-begin, select and update keys
' return String.Empty. GetAllActions builds the basic actions and adds the summary key only when
' sub-actions are requested. A display-key list is created lazily.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
	Public Class BilledInventoryDetail
		Implements IActionClass, IActionBasic, IActionSummaryList

		Public Const ClassName As String = "BilledInventoryDetail"
		''' <summary>
		''' Summary listing nests under List: "BilledInventoryDetail.LIST" plus ".Summary".
		''' </summary>
		Public Const ListSummary As String = "BilledInventoryDetail.LIST.Summary"
		Public Const List As String = "BilledInventoryDetail.LIST"
		'----------------------------------------------------
		Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
			Get
				Return ListSummary
			End Get
		End Property
		Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
			Get
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property
		Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
			Get
				Return String.Empty
			End Get
		End Property
		'----------------------------------------------------
		Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property
		'-------------------------------------------------
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim tbl As New Hashtable

			ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary
			If includeSubActions Then
				' ListSummary is also exposed through IActionSummaryList, but it enters the table
				' only on this path, for client, server and service.
				ActionBase.AddActionToHashTable(tbl, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Service})
			End If

			Return tbl
		End Function

		''' <summary>
		''' Per-instance cache. It is Nothing until DisplayList is first read.
		''' </summary>
		Private m_displayList As Display.Keys.BilledInventoryDetail.DisplayList
		Public ReadOnly Property DisplayList As Display.Keys.BilledInventoryDetail.DisplayList
			Get
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.BilledInventoryDetail.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

	End Class
End Namespace
