' The Fields enum that BilledAssignmentAccountByMostRecentBilling of View.EquipmentServiceAssignedList.vb names.
' Its GetFields takes every column of BilledAssignmentAccounts; the members are those columns as
' Unique.DTO.View.BilledAssignmentAccountByMostRecentBilling lists them.

Namespace Schema
    Partial Class View
        Partial Class BilledAssignmentAccountByMostRecentBilling
            Public Enum Fields
                GUID
                BilledAssignmentGUID
                ChargeType
                SiteGUID
                SubscriberGUID
                OrganizationGUID
                BillingAccountGUID
                Billing_Start_Date
                Billing_End_Date
            End Enum
        End Class
    End Class
End Namespace
