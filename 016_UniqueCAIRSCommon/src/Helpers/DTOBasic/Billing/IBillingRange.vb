Namespace Helpers.DTOBasic.Billing
    ''' <summary>
    ''' A billing range, such as a fiscal year or an account management period: a start date and an
    ''' end date that may be open.
    ''' </summary>
    Public Interface IBillingRange
        Inherits CoreBase.DateRange.IDateRange

    End Interface

    ''' <summary>
    ''' A billing range that can copy itself, so the range manager can split and trim it into new
    ''' instances of the same type.
    ''' </summary>
    Public Interface IBillingRange(Of R)
        Inherits IBillingRange, CoreBase.DateRange.IDateRange(Of R)

    End Interface
End Namespace
