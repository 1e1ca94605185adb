' Members that the classes of View.BillingRunAndPeriodSummaries.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class BillingRunVendorCallNumberChargeTotalsAggregate
            Public Const ViewNameShared As String = "BillingRunVendorCallNumberChargeTotalsAggregate"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingRunVendorCallTotalsAggregate
            Public Const ViewNameShared As String = "BillingRunVendorCallTotalsAggregate"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingRunCostTransferInvoices
            Public Const ViewNameShared As String = "BillingRunCostTransferInvoices"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingPeriodFV50ByFunded
            Public Const ViewNameShared As String = "BillingPeriodFV50ByFunded"
            Private m_DbFields As DBFieldCollection

            ' The report table this view totals, as BillingPeriodReportBase asks of its classes.
            Public Overrides ReadOnly Property TableName As String
                Get
                    Return BillingPeriodFV50.TblName
                End Get
            End Property
            Public Overrides ReadOnly Property ReportName As String
                Get
                    Return "FV50"
                End Get
            End Property
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingPeriodFB60ByFunded
            Public Const ViewNameShared As String = "BillingPeriodFB60ByFunded"
            Private m_DbFields As DBFieldCollection

            ' The report table this view totals, as BillingPeriodReportBase asks of its classes.
            Public Overrides ReadOnly Property TableName As String
                Get
                    Return BillingPeriodFB60.TblName
                End Get
            End Property
            Public Overrides ReadOnly Property ReportName As String
                Get
                    Return "FB60"
                End Get
            End Property
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingRunVendorCallNumberChargeTotalsAggregate
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingRunVendorCallTotalsAggregate
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
