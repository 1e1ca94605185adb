' Declares the action keys for bill execution (creating, listing, reporting, delivering and
' rolling back billing records, plus system administration) as string constants, and publishes
' them through IActionBasic and IActionClass. Most keys extend the verb keys Insert, List or
' Delete, so each sub-action string starts with its verb's full key, while a small group uses a
' separate SystemAdmin prefix instead. No update key is declared, so UpdateKey yields an empty
' string. GetAllActions collects the basic keys through AddBasic and, when asked, adds all the
' sub-action keys, each allowed Local, Remote and Web execution.
Imports Unique.CoreBase.ActionBase

Namespace Actions

    Public Class BillExecution
        Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Root of nearly every key here; the three SystemAdmin keys spell "BillExecution"
        ''' literally, so renaming ClassName would not change them.
        ''' </summary>
        Public Const ClassName As String = "BillExecution"

        ' !!! NO UPDATE ACTION is implemented !!!
        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' InsertBegin extends Insert, giving "BillExecution.INSERT.BEGIN"; there is no Update
        ''' constant, which is why UpdateKey below has nothing to return.
        ''' </summary>
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Sub-action keys are built on List rather than ClassName, so this one is
        ''' "BillExecution.LIST.GetCertifiedBillRecord".
        ''' </summary>
        Public Const GetCertifiedBillRecord As String = List & ".GetCertifiedBillRecord"
        Public Const GetBilledHistoryGUIDForAcctFromToDates As String = List & ".GetBilledHistoryGUIDForAcctFromToDates"
        ''' <summary>
        ''' The constant name and its suffix differ: this key ends in ".LastBill", not in
        ''' "GetLastBillHistory".
        ''' </summary>
        Public Const GetLastBillHistory As String = List & ".LastBill"

        ' OLD
        Public Const GetBillingPeriod As String = List & ".GetBillingPeriod"
        ''' <summary>
        ''' A separate key, "BillExecution.LIST.GetBillingPeriodNew"; both it and GetBillingPeriod
        ''' are still registered in GetAllActions.
        ''' </summary>
        Public Const GetBillingPeriodNew As String = List & ".GetBillingPeriodNew"
        Public Const GetYear As String = List & ".GetYear"

        Public Const GetBillingPeriodForSMAllAccNumber As String = List & ".GetBillingPeriodForSMAllAccNumber"
        Public Const GetBilledHistoryGUIDForSMAllAcc As String = List & ".GetBilledHistoryGUIDForSMAllAcc"
        Public Const GetYearForAllAccNumber As String = List & ".GetYearForAllAccNumber"
        Public Const GetBillDateRangeForShowAll As String = List & ".GetBillDateRangeForShowAll"
        ''' <summary>
        ''' The summary variants are built from List, not from ListSummary, so ListSummaryByDate is
        ''' "BillExecution.LIST.SummaryByDate", with no dot after Summary.
        ''' </summary>
        Public Const ListSummary As String = List & ".Summary"
        Public Const ListSummaryByDate As String = List & ".SummaryByDate"
        Public Const ListSummaryByDateAndAccount As String = List & ".SummaryByDateAndAccount"
        Public Const ListBillDateRange As String = List & ".BillDateRange"

        ''' <summary>
        ''' Both report-format keys are list actions, "BillExecution.LIST.GetReportAsPDF" and
        ''' "BillExecution.LIST.GetReportAsXPS".
        ''' </summary>
        Public Const GetReportAsPDF As String = List & ".GetReportAsPDF"
        Public Const GetReportAsXPS As String = List & ".GetReportAsXPS"

        ''' <summary>
        ''' Listing by delivery sits under List, while DeliverBill below sits under Insert, giving
        ''' "BillExecution.INSERT.DeliverBill".
        ''' </summary>
        Public Const ListBillsByDelivery As String = List & ".ByDelivery"
        Public Const DeliverBill As String = Insert & ".DeliverBill"

        ''' <summary>
        ''' The SystemAdmin keys use a literal prefix instead of a verb constant, for example
        ''' "BillExecution.SystemAdmin.AddMissingBilledAssignmentRecords", so none of them starts
        ''' with a basic key.
        ''' </summary>
        Public Const AddMissingNumberToBilledAssignmentSetMain As String = "BillExecution.SystemAdmin" & ".AddMissingNumberToBilledAssignmentSetMain"
        Public Const AddMissingBilledAssignmentRecords As String = "BillExecution.SystemAdmin" & ".AddMissingBilledAssignmentRecords"
        Public Const UpdateSiteInBilledAssignmentRecords As String = "BillExecution.SystemAdmin" & ".UpdateSiteInBilledAssignmentRecords"
        Public Const ListBillInfoByNumberOrCircuit As String = List & ".BillInfoByNumberOrCircuit"

        ''' <summary>
        ''' Rollback keys hang off Delete; this constant's key drops "History" and is
        ''' "BillExecution.DELETE.RollbackByBillCycle".
        ''' </summary>
        Public Const RollbackByBillCycleHistory As String = Delete & ".RollbackByBillCycle"
        Public Const RollbackBySearch As String = Delete & ".RollbackBySearch"

        Public Const ListBillingCombinedFinancialSummary As String = List & ".BillingCombinedFinancialSummary"

        ''' <summary>
        ''' Paired with ManageRollbackBillCESProcess: the request-table key falls under INSERT and
        ''' the management key under DELETE, though both concern rollback.
        ''' </summary>
        Public Const InsertBillingRollbackRequestTable As String = Insert & ".InsertBillingRollbackRequestTable"
        Public Const ManageRollbackBillCESProcess As String = Delete & ".ManageRollbackBillCESProcess"
        ''' <summary>
        ''' Last declared sub-action key; GetAllActions also registers it last.
        ''' </summary>
        Public Const GetFiscalYearList As String = List & ".GetFiscalYearList"

#Region "IAction interface properties and methods"

        ''' <summary>
        ''' The interface key properties map each basic verb to its constant so generic code can
        ''' read them from IActionBasic.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                ' An empty string rather than Nothing, since no Update constant is declared; code
                ' that reads UpdateKey gets "" for this class.
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' The display name comes from the runtime type name, not from ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Creates a new Hashtable on each call and fills it in two stages: basic keys through
        ''' AddBasic, then, only when includeSubActions is True, all 28 sub-action keys declared
        ''' above.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            Dim returnValue As New Hashtable

            ' Passes this instance, whose UpdateKey is empty, along with the flag; how the empty
            ' key is handled is up to that helper.
            AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
            If includeSubActions Then
                ' Every sub-action gets the same three execution modes, and a key appears in the
                ' result only if it is registered in this block.
                AddBasic.AddActionToHashTable(returnValue, Me.GetCertifiedBillRecord, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetBilledHistoryGUIDForAcctFromToDates, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetLastBillHistory, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                ' A Hashtable keeps no insertion order, so the order of these calls does not
                ' decide how the result enumerates.
                AddBasic.AddActionToHashTable(returnValue, Me.GetBillingPeriod, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetBillingPeriodNew, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetYear, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetBillingPeriodForSMAllAccNumber, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetBilledHistoryGUIDForSMAllAcc, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetYearForAllAccNumber, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetBillDateRangeForShowAll, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListSummary, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListBillDateRange, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListSummaryByDate, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListSummaryByDateAndAccount, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                AddBasic.AddActionToHashTable(returnValue, Me.GetReportAsPDF, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetReportAsXPS, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                AddBasic.AddActionToHashTable(returnValue, Me.ListBillsByDelivery, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.DeliverBill, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                ' The SystemAdmin keys are registered with the same Local, Remote and Web modes as
                ' the list keys.
                AddBasic.AddActionToHashTable(returnValue, Me.AddMissingNumberToBilledAssignmentSetMain, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.AddMissingBilledAssignmentRecords, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.UpdateSiteInBilledAssignmentRecords, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListBillInfoByNumberOrCircuit, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                ' Both rollback keys are registered under the names of their constants, whatever
                ' suffix their strings carry.
                AddBasic.AddActionToHashTable(returnValue, Me.RollbackByBillCycleHistory, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.RollbackBySearch, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                AddBasic.AddActionToHashTable(returnValue, Me.ListBillingCombinedFinancialSummary, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                AddBasic.AddActionToHashTable(returnValue, Me.InsertBillingRollbackRequestTable, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ManageRollbackBillCESProcess, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                AddBasic.AddActionToHashTable(returnValue, Me.GetFiscalYearList, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
            End If

            ' With includeSubActions False the table holds only the basic entries added by
            ' AddBasic.
            Return returnValue
        End Function

#End Region

    End Class

End Namespace
