' Names every action of the billing-run group and gathers them into one Hashtable on request.
' Besides the six basic operations, it declares families of related names. Most families pair a
' LIST action with a matching .Total action, and some also have an UPDATE action. GetAllActions
' lets AddBasic handle the basic keys from this instance. GetSubActions then registers every extra
' constant in the class with the same three Execute values. Each constant is a dotted string: the
' group name, then the verb, then an optional qualifier.
Imports Unique
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities


Namespace Actions
	Public Class BillingRun : Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

		Public Const ClassName As String = "BillingRun"

		''' <summary>
		''' The six basic names; each is returned by the matching IActionBasic key property below.
		''' </summary>
		Public Const Insert As String = "BillingRun.INSERT"
		Public Const InsertBegin As String = "BillingRun.INSERT.BEGIN"
		Public Const Update As String = "BillingRun.UPDATE"
		Public Const Delete As String = "BillingRun.DELETE"
		Public Const List As String = "BillingRun.LIST"
		Public Const [Select] As String = "BillingRun.SELECT"

		''' <summary>
		''' Every name from here down is registered only by GetSubActions, so none of them is in the
		''' table when includeSubActions is False.
		''' </summary>
		Public Const ListForBillingPeriod As String = "BillingRun.LIST.ForBillingPeriod"

		Public Const ListSinglePeriodAggregate As String = "BillingRun.LIST.SinglePeriodAggregate"
		''' <summary>
		''' A total's string is its list's string with .Total appended:
		''' BillingRun.LIST.SinglePeriodAggregate becomes
		''' BillingRun.LIST.SinglePeriodAggregate.Total. The pairing exists only in the text, and no
		''' code links the two constants.
		''' </summary>
		Public Const TotalSinglePeriodAggregate As String = "BillingRun.LIST.SinglePeriodAggregate.Total"

		''' <summary>
		''' FB60 and FV50 each get four names with the same shape: a list, a ByFunded list, a total
		''' and an update.
		''' </summary>
		Public Const ListFB60 As String = "BillingRun.LIST.FB60"
        ''' <summary>
        ''' The ByFunded variant is its own segment, LIST.FB60ByFunded, and is not a further
        ''' qualifier under LIST.FB60.
        ''' </summary>
        Public Const ListFB60ByFunded As String = "BillingRun.LIST.FB60ByFunded"
		Public Const TotalFB60 As String = "BillingRun.LIST.FB60.Total"
		Public Const UpdateFB60 As String = "BillingRun.UPDATE.FB60"

		Public Const ListFV50 As String = "BillingRun.LIST.FV50"
		Public Const ListFV50ByFunded As String = "BillingRun.LIST.FV50ByFunded"
		Public Const TotalFV50 As String = "BillingRun.LIST.FV50.Total"
		Public Const UpdateFV50 As String = "BillingRun.UPDATE.FV50"

		Public Const ListVendorInvoice As String = "BillingRun.LIST.VendorInvoice"
		Public Const ListCostTransferInvoices As String = "BillingRun.LIST.CostTransferInvoices"
		''' <summary>
		''' The constant's name differs from its string: the string is the .Total of
		''' LIST.VendorInvoice, and ListCostTransferInvoices has no total name.
		''' </summary>
		Public Const TotalInvoiceAmounts As String = "BillingRun.LIST.VendorInvoice.Total"

		Public Const ListWarnings As String = "BillingRun.LIST.Warnings"

		Public Const ListTransfers As String = "BillingRun.LIST.Transfers"
		Public Const TotalTransfers As String = "BillingRun.LIST.Transfers.Total"

		Public Const ListCalls As String = "BillingRun.LIST.Calls"
		Public Const TotalCalls As String = "BillingRun.LIST.Calls.Total"

		Public Const ListCallCharges As String = "BillingRun.LIST.CallCharges"
		Public Const TotalCallCharges As String = "BillingRun.LIST.CallCharges.Total"

		Public Const SelectAggregate As String = "BillingRun.SELECT.Aggregate"
		Public Const ListAggregateDetail As String = "BillingRun.LIST.AggregateDetail"
		''' <summary>
		''' The verb segment comes from the string, not from the constant's name. This one is an
		''' INSERT, and RollbackBillingRunList and SetEmailRequestDateClearLog below are DELETE
		''' actions.
		''' </summary>
		Public Const ManageCESProcess As String = "BillingRun.INSERT.ManageCESProcess"

		Public Const ListBillingSummaryMenu As String = "BillingRun.LIST.BillingSummaryMenu"

		Public Const SelectReportTemplate As String = "BillingRun.SELECT.ReportTemplate"

		Public Const ListBillingRunRateSummary As String = "BillingRun.LIST.BillingRunRateSummary"
        Public Const RollbackBillingRunList As String = "BillingRun.DELETE.RollbackBillingRunList"
        Public Const SetEmailRequestDateClearLog As String = "BillingRun.DELETE.SetEmailRequestDateClearLog"
        Public Const CheckBillingPeriodRuns As String = "BillingRun.LIST.CheckBillingPeriodRuns"
        Public Const AttemptGlobalReportDelivery As String = "BillingRun.UPDATE.AttemptGlobalReportDelivery"
        ''' <summary>
        ''' Shares its suffix with BillingPeriod.ListEmailStatus, but the group prefix keeps the two
        ''' strings distinct.
        ''' </summary>
        Public Const ListEmailStatus As String = "BillingRun.LIST.EmailStatus"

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
				' Derived from the runtime type, so it does not follow ClassName if the class is
				' subclassed.
				Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			' The table starts empty on each call, so repeated calls return independent tables.
			Dim hstActions As New Hashtable

			AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			If includeSubActions Then GetSubActions(hstActions)

			Return hstActions
		End Function

		Private Sub GetSubActions(hstActions As Hashtable)

			' Built once per call and passed to all 32 registrations below, so every sub-action
			' carries the same three Execute values.
			Dim AllRoles As Execute() = New Execute() {Execute.None, Execute.Record, Execute.Specified}

			' A declared constant reaches the table only if it has a line here. This list and the
			' declarations above currently match one to one.
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListForBillingPeriod, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListSinglePeriodAggregate, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.TotalSinglePeriodAggregate, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListFB60, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListFB60ByFunded, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.TotalFB60, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.UpdateFB60, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListFV50, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListFV50ByFunded, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.TotalFV50, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.UpdateFV50, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListVendorInvoice, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListCostTransferInvoices, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.TotalInvoiceAmounts, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListWarnings, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListTransfers, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.TotalTransfers, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListCalls, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.TotalCalls, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListCallCharges, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.TotalCallCharges, AllRoles)

			' ManageCESProcess is registered away from its declaration position. Its place in this
			' list has no effect on a Hashtable, whose enumeration order is not insertion order.
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ManageCESProcess, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.SelectAggregate, AllRoles)
			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListAggregateDetail, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListBillingSummaryMenu, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.SelectReportTemplate, AllRoles)

			AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListBillingRunRateSummary, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.RollbackBillingRunList, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.SetEmailRequestDateClearLog, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.CheckBillingPeriodRuns, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.AttemptGlobalReportDelivery, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, Actions.BillingRun.ListEmailStatus, AllRoles)

		End Sub

	End Class
End Namespace
