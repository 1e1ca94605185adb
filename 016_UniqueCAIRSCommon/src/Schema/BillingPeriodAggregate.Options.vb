' The choices the billing run form (001 FrmBillingRunDetail) puts in the Calculation_Logic
' and CallcostLogic criteria of its aggregate lists; the first commit names them nowhere else, so the
' values run from 0 in the order the names read.

Namespace Schema
    Partial Class BillingPeriodAggregate
        ''' <summary>Which transfer amounts a list shows: the actual ones, the effective ones or both.</summary>
        Public Enum TransfersActualEffectiveOption
            Actual = 0
            Effective = 1
            Both = 2
        End Enum

        ''' <summary>Which call charges a list shows: as imported, as transferred, transferred and refunded, or summed up.</summary>
        Public Enum CallCostOption
            Imported = 0
            Transferred = 1
            TransferredRefunded = 2
            Summary = 3
        End Enum
    End Class
End Namespace
