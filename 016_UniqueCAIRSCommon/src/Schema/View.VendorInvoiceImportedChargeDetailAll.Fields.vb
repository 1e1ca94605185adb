' The Fields enum of VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery; the members
' are the columns its GetFields adds (the account, organization, subscriber, customer code and
' funding of each charge), which View.VendorImportFieldCollections.vb to View.VendorInvoiceChargeSummaries.vb read through DBFieldItem.

Namespace Schema
    Partial Class View
        Partial Class VendorInvoiceImportedChargeDetailAll
            Partial Class OuterApplySubQuery
                Public Enum Fields
                    Site
                    Account_Number
                    Organization_Name
                    Organization_Path
                    Subscriber_Name
                    Customer_Code
                    Funded_Program
                    Funds_Center
                    Fund
                    Functional_Area
                    Additional_Fund_Information
                    FundedProgramGUID
                    OrganizationGUID
                    SubscriberGUID
                    CustomerCodeGUID
                    BillingAccountGUID
                    SiteGUID
                End Enum
            End Class
        End Class
    End Class
End Namespace
