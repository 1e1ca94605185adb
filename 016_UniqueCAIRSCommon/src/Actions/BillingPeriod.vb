' Names the actions of this group as dotted strings of the form group.VERB or group.VERB.Suffix.
' Each IActionBasic and IActionSummaryList key maps to one of these names. GetAllActions first
' lets AddBasic fill a new table from this instance. When sub-actions are wanted, AddSubActions
' then adds three list actions, all with the same three Execute values.
Imports Unique
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class BillingPeriod : Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic, IActionSummaryList

		Public Const ClassName As String = "BillingPeriod"

		''' <summary>
		''' Exposed only through ListSummaryKey; AddSubActions does not add it to the table.
		''' </summary>
		Public Const ListSummary As String = "BillingPeriod.LIST.Summary"
		Public Const Insert As String = "BillingPeriod.INSERT"
		Public Const InsertBegin As String = "BillingPeriod.INSERT.BEGIN"
		Public Const Update As String = "BillingPeriod.UPDATE"
		Public Const Delete As String = "BillingPeriod.DELETE"
		Public Const List As String = "BillingPeriod.LIST"
		Public Const [Select] As String = "BillingPeriod.SELECT"

		''' <summary>
		''' The three constants below are added only by AddSubActions, so they are absent when
		''' GetAllActions is called with includeSubActions set to False.
		''' </summary>
		Public Const ListBillingSummary As String = "BillingPeriod.LIST.BillingSummary"
		Public Const ListFundingSummary As String = "BillingPeriod.LIST.FundingSummary"
		Public Const ListEmailStatus As String = "BillingPeriod.LIST.EmailStatus"


		ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
			Get
				Return ListSummary
			End Get
		End Property

		ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				' Uses the runtime type name rather than ClassName, so the two can differ for a
				' subclass.
				Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			If includeSubActions Then Me.AddSubActions(hstActions)

			Return hstActions
		End Function

		Private Sub AddSubActions(hstActions As Hashtable)
			' A new array is built on each call, and the same array is passed to all three
			' AddActionToHashTable calls, so the three sub-actions get identical Execute values.
			Dim AllRoles As Execute() = New Execute() {Execute.None, Execute.Record, Execute.Specified}

			AddBasic.AddActionToHashTable(hstActions, ListBillingSummary, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, ListFundingSummary, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, ListEmailStatus, AllRoles)
		End Sub


	End Class
End Namespace
