' Chooses whether a bill report section includes all charges, only reimbursable ones or only
' non-reimbursable ones.
Namespace Billing.Report.Builder
	Public Enum ChargeTypeIncludeOption
		All_Charges = 0
		Reimbursable_Only = 1
		NonReimbursable_Only = 2
	End Enum
End Namespace
