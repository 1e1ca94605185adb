' Declares action keys for configured items by account: list, select and update, a summary list,
' and two further sub-actions. One selects by related record GUID and one syncs customer-code
' accounts. The private GetSubActions registers the three extra keys. GetAllActions calls it only
' when sub-actions are requested, after the basic actions are added. The insert, insert-begin and
' delete keys return String.Empty, and a display-key list is created lazily per instance.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
	Public Class ConfiguredItemByAccount
		Implements IActionClass, IActionBasic, IActionSummaryList
		Public Const ClassName As String = "ConfiguredItemByAccount"
		Public Const ListSummary As String = "ConfiguredItemByAccount.LIST.Summary"
		Public Const Update As String = "ConfiguredItemByAccount.UPDATE"
		Public Const List As String = "ConfiguredItemByAccount.LIST"
		Public Const [Select] As String = "ConfiguredItemByAccount.SELECT"
		''' <summary>
		''' Sub-action under SELECT: "ConfiguredItemByAccount.SELECT" plus ".RelatedRecordGuid".
		''' </summary>
		Public Const SelectRelatedRecordGuid As String = "ConfiguredItemByAccount.SELECT.RelatedRecordGuid"
		''' <summary>
		''' A public read-only instance field, not a property, holding the same value as the
		''' constant so it can be read through an instance.
		''' </summary>
		Public ReadOnly SelectRelatedRecordGuidKey As String = SelectRelatedRecordGuid
		''' <summary>
		''' Sub-action under UPDATE, with the same nesting and a matching instance field below.
		''' </summary>
		Public Const SyncCustomerCodeAccounts As String = "ConfiguredItemByAccount.UPDATE.SyncCustomerCodeAccounts"
		Public ReadOnly SyncCustomerCodeAccountsKey As String = SyncCustomerCodeAccounts
		'====================================================
		'----------------------------------------------------
		Private Sub GetSubActions(hstActions As Hashtable)
			ActionBase.AddActionToHashTable(hstActions, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Service})
			ActionBase.AddActionToHashTable(hstActions, SelectRelatedRecordGuid, New Execute() {Execute.Client, Execute.Server, Execute.Service})
			ActionBase.AddActionToHashTable(hstActions, SyncCustomerCodeAccounts, New Execute() {Execute.Client, Execute.Server, Execute.Service})
		End Sub
		'----------------------------------------------------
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
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property
		'=========================================================
		Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
			Get
				Return ListSummary
			End Get
		End Property
		'=========================================================
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim tbl As New Hashtable

			ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary
			If includeSubActions Then
				' Runs after the basic actions, so the table already holds them when the three
				' sub-actions are added.
				GetSubActions(tbl)
			End If

			Return tbl
		End Function
		'----------------------------------------------------
		Private m_displayList As Display.Keys.ConfiguredItemByAccount.DisplayList
		Public ReadOnly Property DisplayList As Display.Keys.ConfiguredItemByAccount.DisplayList
			Get
				' Built on first read and reused afterwards by this instance.
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.ConfiguredItemByAccount.DisplayList
				End If
				Return m_displayList
			End Get
		End Property
	End Class
End Namespace
