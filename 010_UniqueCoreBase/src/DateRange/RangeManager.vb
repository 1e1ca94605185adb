Namespace DateRange
Public Class RangeManager

    ''' <summary>
    ''' Both ends are inclusive, and the Date comparison includes the time of day. For a range from
    ''' 1 Jan to 31 Jan 00:00, a testDate of 31 Jan 00:00 is in range but 31 Jan 12:00 is not.
    ''' </summary>
    Public Shared Function InRange(Of R As {New, IDateRange(Of R)})( _
testRange As R, _
testDate As Date) As Boolean

        'Compare the test date to the range Start Date
        If testDate < testRange.StartDate Then
            'If it is less, it cannot be within the range
            Return False

        Else
            'Check for a null EndDate
            If testRange.EndDate Is Nothing Then
                'If there is a StartDate, but no EndDate, the EndDate is assumed to be infinite
                '  making the current New date automatically within the valid range.
                Return True

            Else
                'If the EndDate is equal to or greater than the testDate
                If testRange.EndDate.Value >= testDate Then
                    'Then the testDate is within the valid range
                    Return True

                Else
                    'If the testDate is greater than the EndDate, it is no longer valid
                    Return False
                End If 'testRange.EndDate.Value >= testDate

            End If 'testRange.EndDate Is Nothing

        End If 'testDate < testRange.StartDate

    End Function

    ''' <summary>
    ''' Only a range whose EndDate is earlier than its StartDate is swapped. Equal dates and
    ''' open-ended ranges come back as the same instance, not as a copy.
    ''' </summary>
    Public Shared Function AdjustRangeIfBackwards(Of R As {New, IDateRange(Of R)})(range As R) As R
        If range.EndDate Is Nothing _
        OrElse range.StartDate <= range.EndDate.Value Then
            'If the EndDate is null or the range already goes forward, return it as it is
            Return range
        End If

        Return ReverseRange(range)
    End Function

    ''' <summary>
    ''' EndDate must have a value, since it becomes the new StartDate. The swapped dates are written
    ''' to the object returned by Copy, not to range.
    ''' </summary>
    Public Shared Function ReverseRange(Of R As {New, IDateRange(Of R)})(range As R) As R
        Dim reversed = range.Copy()

        reversed.StartDate = range.EndDate.Value
        reversed.EndDate = range.StartDate

        Return reversed
    End Function

    ''' <summary>
    ''' Ranges that share only one boundary date overlap. For example, 1-10 Jan and 10-20 Jan return
    ''' True, because 10 Jan lies inside the second range.
    ''' </summary>
    Public Shared Function RangeOverlaps(Of R1 As {New, IDateRange(Of R1)}, R2 As {New, IDateRange(Of R2)})( _
firstRange As R1, _
secondRange As R2) As Boolean

        'First make sure both ranges go forward
        firstRange = AdjustRangeIfBackwards(firstRange)
        secondRange = AdjustRangeIfBackwards(secondRange)

        'Start by checking the first range StartDate to see if 
        '  the second range contains the first range StartDate.
        If Not InRange(secondRange, firstRange.StartDate) Then
            'If the first range Start date is NOT between the
            '  second range date range....
            If firstRange.StartDate < secondRange.StartDate Then
                'Check the first EndDate
                If firstRange.EndDate Is Nothing _
                  OrElse InRange(secondRange, firstRange.EndDate.Value) Then
                    Return True

                ElseIf secondRange.EndDate Is Nothing Then
                    ' The second range is open-ended and the first range ends before the second
                    ' starts, so the two never meet.
                    Return False

                ElseIf firstRange.EndDate.Value > secondRange.EndDate.Value Then
                    'If the first range StartDate is before the second range start,
                    '  but the first range EndDate is after the second range EndDate,
                    '  Then the first range overlaps the entire second range.
                    Return True

                End If

            End If
            Return False

        Else
            'If the first range StartDate is between the second range
            '  Start and End Dates, then the ranges overlap.
            Return True

        End If

    End Function

    ''' <summary>
    ''' Returns the first overlapping range in list order, or Nothing for an empty list or no match.
    ''' An entry that is the same object as firstRange is skipped, so a range in its own list never
    ''' matches itself.
    ''' </summary>
    Public Shared Function FindRangeOverlap(Of R1 As {Class, New, IDateRange(Of R1)}, R2 As {Class, New, IDateRange(Of R2)})(firstRange As R1, lstRange As List(Of R2)) As R2
        For Each testRange As R2 In lstRange
            If testRange Is firstRange Then
                Continue For
            End If
            If RangeOverlaps(firstRange, testRange) Then
                Return testRange
            End If
        Next
        Return Nothing
    End Function

End Class
End Namespace
