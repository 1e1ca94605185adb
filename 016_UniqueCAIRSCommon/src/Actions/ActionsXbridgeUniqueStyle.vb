' Declares two action-key groups. The default account group supports only select and update. The
' late payment group has the full set of operations plus an extra insert sub-action for managing
' overdue accounts. Both expose their keys through IActionBasic and build their action table with
' ActionBase.AddBasicActionsToHashTable. Only the late payment group adds anything when
' sub-actions are requested: it registers the overdue-accounts key for client, server and service
' execution.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
	''' <summary>
	''' Only the Update and Select constants exist here, so the other four key properties return
	''' String.Empty.
	''' </summary>
	Public Class DefaultAccount
		Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic

		Public Const ClassName As String = "DefaultAccount"
		Public Const Update As String = "DefaultAccount.UPDATE"
		Public Const [Select] As String = "DefaultAccount.SELECT"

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
				' Unlike most groups, ListKey is empty too, so this group exposes no list key.
				Return String.Empty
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

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
			Dim tbl As New Hashtable

			' Called with includeSubActions as given. No further keys follow for this group.
			Unique.CoreBase.ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions)
			If includeSubActions Then
			End If

			Return tbl
		End Function
	End Class

	Public Class LatePaymentActions
		Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic

		Public Const ClassName As String = "LatePaymentActions"
		Public Const Insert As String = "LatePaymentActions.INSERT"
		Public Const InsertBegin As String = "LatePaymentActions.INSERT.BEGIN"
		Public Const Update As String = "LatePaymentActions.UPDATE"
		Public Const Delete As String = "LatePaymentActions.DELETE"
		Public Const List As String = "LatePaymentActions.LIST"
		Public Const [Select] As String = "LatePaymentActions.SELECT"

		''' <summary>
		''' Sub-action key: the Insert key "LatePaymentActions.INSERT" with ".ManageOverdueAccounts"
		''' appended. No IActionBasic property returns it, so it reaches the table only through
		''' GetAllActions.
		''' </summary>
		Public Const ManageOverdueAccounts As String = "LatePaymentActions.INSERT.ManageOverdueAccounts"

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
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
			Dim tbl As New Hashtable

			Unique.CoreBase.ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions)
			' Sub-actions are added only on request. With includeSubActions False, the table holds
			' just the basic actions.
			If includeSubActions Then
				' The Execute array names the three execution sides this action is registered on:
				' client, server and service.
				ActionBase.AddActionToHashTable(tbl, ManageOverdueAccounts, New Execute() {Execute.Client, Execute.Server, Execute.Service})
			End If

			Return tbl
		End Function
	End Class

End Namespace
