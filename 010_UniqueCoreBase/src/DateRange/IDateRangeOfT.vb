Namespace DateRange

    ''' <summary>
    ''' A date range that can copy itself, so RangeManager can split and trim ranges into new
    ''' instances of the same type.
    ''' </summary>
    Public Interface IDateRange(Of R)
        Inherits IDateRange

        Function Copy() As R

    End Interface
End Namespace
