' Adds a fiscal year label and the last billed end date to BillingRange, and Copy returns the base
' copy typed as FiscalYearInfo.
Namespace Helpers.DAOCore.Billing.DynamicBilling.Support
Public Class FiscalYearInfo
    Inherits BillingRange

    Public Property LastBilledEndDate As Date
    Public Property FiscalYear As String

    Public Shadows Function Copy() As FiscalYearInfo
        Return CType(MyBase.Copy(), FiscalYearInfo)
    End Function

End Class
End Namespace
