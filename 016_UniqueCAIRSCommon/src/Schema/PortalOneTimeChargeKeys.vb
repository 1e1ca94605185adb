Namespace Schema
    Partial Public Class View

        ' The model-state keys under which 018 PortalChargesOneTime takes the search values of these
        ' portal lists. Each key is the member's own name.

        Partial Public Class PortalOneTimeChargeDetail
            Public Const SearchByID As String = "SearchByID"
        End Class

        Partial Public Class PortalTCOOneTimeChargeDetail
            Public Const SubscriberGuid As String = "SubscriberGuid"
            Public Const BACGuid As String = "BACGuid"
            Public Const FromDate As String = "FromDate"
            Public Const ToDate As String = "ToDate"
        End Class

        Partial Public Class PortalTCOOneTimeChargeSummary
            Public Const SubscriberGuid As String = "SubscriberGuid"
            Public Const AccountGuid As String = "AccountGuid"
            Public Const FromDate As String = "FromDate"
            Public Const ToDate As String = "ToDate"
        End Class

    End Class
End Namespace
