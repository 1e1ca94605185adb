' CairsClassFactory.ClsFactoryDisplayClassName, the display class names that the views of
' View.CustomerCodeExpectedChargeDetail.vb give, by member name, as the action classes of their meta properties and as the
' classes their custom relationships point to.

Namespace Schema
    Public NotInheritable Class CairsClassFactory
        Public Enum ClsFactoryDisplayClassName
            BilledAssignment
            BillingAccount
            BillingCustomerCode
            BillingFiscalYear
            BillingPeriod
            NumberPlanListing
        End Enum
    End Class
End Namespace
