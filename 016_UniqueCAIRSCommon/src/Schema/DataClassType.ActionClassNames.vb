' DataClassType, the action class names that the billing views of
' View.BillingCertifiedPeriodList.vb, View.BillingAccountFundingList.vb and
' View.BillingAccountNotesView.vb add to their meta properties (the names of the action classes
' BillingAccount, BilledAssignmentAccount and BillingCertifiedBills).

Namespace Schema
    Public NotInheritable Class DataClassType
        Public Const BillingAccountClassName As String = "BillingAccount"
        Public Const AssignmentAccountClassName As String = "BilledAssignmentAccount"
        Public Const BillingCertifiedBills As String = "BillingCertifiedBills"
    End Class
End Namespace
