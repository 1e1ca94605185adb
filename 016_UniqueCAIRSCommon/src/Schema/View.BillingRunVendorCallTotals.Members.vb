' Members that the classes of View.BillingRunVendorCallTotals.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their view (the one Unique.DTO gives for
' the class where it has it, otherwise the class's own name).

Namespace Schema
    Partial Class View
        Partial Class BillingRunVendorCallTotals
            Public Const ViewNameShared As String = "BillingRunVendorCallTotals"
        End Class
    End Class
End Namespace
