' The Fields enum of CircuitByActiveAccount.OuterApplySubQuery; the members are the columns
' its GetFields (View.QuerySchemas.vb) adds, which View.CircuitViews.vb reads through DBFieldItem.

Namespace Schema
    Partial Class View
        Partial Class CircuitByActiveAccount
            Partial Class OuterApplySubQuery
                Public Enum Fields
                    Account_Number
                    Organization_Name
                    Billing_Start_Date
                    Billing_End_Date
                End Enum
            End Class
        End Class
    End Class
End Namespace
