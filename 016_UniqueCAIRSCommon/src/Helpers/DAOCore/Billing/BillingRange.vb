' Defines billing date ranges with a start date and an optional end date. The generic form takes
' its own type as R, so Copy can return the concrete type, and the non-generic BillingRange closes
' that loop. RangeManager narrows the core RangeManager to such range types.
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing

Namespace Helpers.DAOCore.Billing

Public Class BillingRange(Of R)
  Implements IBillingRange(Of R)

  Public Property StartDate As Date Implements CoreBase.DateRange.IDateRange.StartDate
  Public Property EndDate As Date? Implements CoreBase.DateRange.IDateRange.EndDate

  ''' <summary>
  ''' Makes a shallow copy through MemberwiseClone. DirectCast throws InvalidCastException if the
  ''' runtime type is not R.
  ''' </summary>
  Public Overridable Function Copy() As R Implements IBillingRange(Of R).Copy
    Return DirectCast(MemberwiseClone(), R)
  End Function

End Class 'BillingRange


Public Class BillingRange
  Inherits BillingRange(Of BillingRange)

End Class 'BillingRange


Public Class RangeManager(Of R As {IBillingRange(Of R), New})
  Inherits Unique.CoreBase.DateRange.RangeManager(Of R)

End Class 'RangeManager

End Namespace 'Unique.CAIRS.Common.Helpers.DAOCore.Billing
