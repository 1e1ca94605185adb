' The Fields / AdditionalFields enums that the classes of View.BillingAccountFundingList.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class BillingAccountFundingList
            Public Enum Fields
                Subscriber
                User_Name
                Received_Date
                Received_Time
                GUID
                BillingAccountGUID
                BilledHistoryGUID
                UserGUID
                Invoice_Number
                Account_Number
                Amount_Due
                Amount_Submitted
                Change_Given
                Net_Payment
                Check_Number
                Check_Status
                Payment_Location
                Payment_Type
                Payment_Method
                Fiscal_Year
                Note
                ' Columns of the 018 payment export (BillExportManager.ExportPaymentsToXLSX).
                AgencyName
                CompetitionType
                CompetitionLongDescription
                AgencyAcctNumber
                DoFundable
                PaymentNumber
                PaymentAmount
                PaymentRate
                PaymentText
                IsTotalPayment
                FundingAccount
                AccountCC
                UserCC
                EffectiveDate
                ' Group-by columns of the client's payment history (001 FrmPaymentHistoryMenu2); no source column.
                Program
                PayerCode
                PayerClass
                State
                NumberOfPayments
                ' The payment's interest (018 BillingAccountFunding's lists).
                Interest
                ServicePeriodStart
            End Enum
        End Class
    End Class
End Namespace
