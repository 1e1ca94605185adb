Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' Get All Past Due Invoices for this Account
    ''' </summary>
    Partial Public Class AccountBalanceWithStanding
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Schema Classes"
        ''' <summary>
        ''' Public, unlike most schema classes here, so its definitions can be reached outside this
        ''' view class. Each instance creates one definition of the account and of each balance
        ''' source.
        ''' </summary>
        Public Class QuerySchema
            Public Sub New()
            End Sub
            Public ReadOnly BillingAccount As New BillingAccount
            'Apply budgeting to this account to obtain custom Fiscal Year Associations
            'Must be treated as a Primary Record Operation to Get Detail Info that exists only and uniquely for the account

            Public ReadOnly AccountOverdueBalance As New AccountOverdueBalance
            'Amount Due and Age based on date of when the balance is determined to be overdue - also rejected
            Public ReadOnly Garnish As New AccountCurrentOrPaycheckage
            'Amount Covered from Paycheck Based on Garnishment Information
            Public ReadOnly AccountLastOverdueActionDetail As New AccountLastOverdueActionDetail
            'Last (Overdue) or most recent (Current) action on the account.

        End Class
#End Region

    End Class
End Class
End Namespace
