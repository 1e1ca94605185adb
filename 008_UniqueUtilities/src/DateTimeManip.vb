Public Class DateTimeManip
    Public Shared Function GetMonthFirstDay(ByVal currentDate As Date) As Date
        ' The time of day is kept. For example, the 15th at 10:30 becomes the 1st at 10:30.
        Return currentDate.AddDays(-currentDate.Day + 1)
    End Function

    Public Shared Function GetMonthLastDay(ByVal currentDate As Date) As Date
        Return currentDate.AddDays(Date.DaysInMonth(currentDate.Year, currentDate.Month) - currentDate.Day)
    End Function

    Public Shared Function GetWeekFirstDay(ByVal currentDate As Date) As Date
        ' DayOfWeek counts Sunday as 0, so weeks run Monday to Sunday. A Sunday gives the
        ' following day here and a date seven days later in GetWeekLastDay. The time of day is
        ' kept.
        Return currentDate.AddDays(-currentDate.DayOfWeek + 1)
    End Function

    Public Shared Function GetWeekLastDay(ByVal currentDate As Date) As Date
        Return currentDate.AddDays(7 - currentDate.DayOfWeek)
    End Function

    ''' <summary>
    ''' Returns the last point in a day (in local time) for specified date. Note: The return value will be the same dae, but must datetime values of 23:59:59.999
    ''' </summary>
    ''' <param name="currentDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEndOfDay(ByVal currentDate As Date) As Date
        ' One millisecond before midnight, whereas GetEndOfDayDate stops one second before.
        Return currentDate.Date.AddDays(1).AddMilliseconds(-1)
    End Function

    ''' <summary>
    ''' Condensed mode folds days into the hours field; for example, 1 day 2:03:04 gives
    ''' "26:03:04". Long mode joins parts with ", " and puts "and " before the seconds.
    ''' </summary>
    Public Shared Function TimeSpanToString(ByVal span As TimeSpan, Optional ByVal condensed As Boolean = False, Optional ByVal includeMilliseconds As Boolean = False, Optional ByVal forceIncludeHours As Boolean = True) As String
        Dim sb As New System.Text.StringBuilder(60)
        Dim totalHours As Integer

        If condensed = True Then
            If span.Days > 0 Then
                totalHours = span.Days * 24
            End If
        Else
            If span.Days > 0 Then
                sb.Append(span.Days.ToString())
                sb.Append(StringManip.MakePluralIfNeeded(" day", span.Days))
                sb.Append(", ")
            End If
        End If

        If condensed = True Then
            If totalHours > 0 Then
                If span.Hours > 0 OrElse sb.Length > 0 Then
                    sb.Append(Format(totalHours + span.Hours, "00"))
                    sb.Append(":")
                Else
                    sb.Append(Format(totalHours, "00"))
                    sb.Append(":")
                End If
            Else
                'Don't include lead zero is there is none.  make 02:18 the norm and 2:18 the exception
                If forceIncludeHours = True OrElse span.Hours > 0 OrElse sb.Length > 0 Then
                    sb.Append(Format(span.Hours, "00"))
                    sb.Append(":")
                End If
            End If
        Else
            If forceIncludeHours = True OrElse span.Hours > 0 OrElse sb.Length > 0 Then
                sb.Append(span.Hours.ToString())
                sb.Append(StringManip.MakePluralIfNeeded(" hour", span.Hours))
                sb.Append(", ")
            End If
        End If


        ' In long mode, minutes are omitted only when they are zero and nothing was written
        ' before them.
        If condensed = False AndAlso span.Minutes <= 0 AndAlso sb.Length = 0 Then
            'If range is hide it
        Else
            If condensed = True Then
                sb.Append(Format(span.Minutes, "00"))
                sb.Append(":")
            Else

                sb.Append(span.Minutes.ToString())
                sb.Append(StringManip.MakePluralIfNeeded(" minute", span.Minutes))
                sb.Append(", ")
            End If
        End If

        If condensed = True Then
            sb.Append(Format(span.Seconds, "00"))
        Else
            If sb.Length > 0 Then
                sb.Append("and ")
            End If
            sb.Append(span.Seconds.ToString())
            sb.Append(StringManip.MakePluralIfNeeded(" second", span.Seconds))
        End If

        ' Condensed mode appends ".mmm". Long mode appends the milliseconds in parentheses.
        If includeMilliseconds = True Then
            If condensed = True Then
                sb.Append(".")
                sb.Append(Format(span.Milliseconds, "000"))
            Else
                sb.Append(" (")
                sb.Append(span.Milliseconds.ToString())
                sb.Append(StringManip.MakePluralIfNeeded(" millisecond", span.Milliseconds))
                sb.Append(")")
            End If
        End If

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Given a date with year, compare it to other dates that has month and day only!  So, for example, dates arising from period with number of days or optionally another date with month/day
    ''' </summary>
    ''' <param name="dateToCompare"></param>
    ''' <param name="fromDate"></param>
    ''' <param name="toDate"></param>
    ''' <returns>False if date to compare lies outside the date range from-to</returns>
    ''' <remarks></remarks>
    Public Shared Function IsBetweenDatesIgnoringYear(
        ByVal dateToCompare As Date,
        ByVal fromDate As Date,
        ByVal toDate As Date,
        ByVal doSpecialLeapYearComparison As Boolean) As Boolean

        'Ignore year of datetocompare, and shift it so that it is within the year of fromdate and toDate
        '07/23/2012 to 07/28/2015
        '               2013      any date in 2013 will be between these two dates if the MONTH and DAY match ranges
        '               2008      to 08/21/2010

        If fromDate <= dateToCompare AndAlso dateToCompare <= toDate Then
            ' Full date and time values are compared, so the time of day matters at both ends.
            Return True
        Else
            'Try w/year of todate
            Dim yearOfTo As Integer = dateToCompare.Year - toDate.Year
            ' Shifting the range by year differences handles ranges that cross a year end. For
            ' example, with Dec 20 year N to Jan 10 year N+1, a Jan 5 matches on this try and
            ' a Dec 25 on the next.
            Dim testFromDate As Date = fromDate.AddYears(yearOfTo)
            Dim testToDate As Date = toDate.AddYears(yearOfTo)

            If testFromDate <= dateToCompare AndAlso dateToCompare <= testToDate Then
                Return True
            Else
                'Try w/year of fromDate
                Dim yearOfFrom As Integer = dateToCompare.Year - fromDate.Year
                Dim testFromDate2 As Date = fromDate.AddYears(yearOfFrom)
                Dim testToDate2 As Date = toDate.AddYears(yearOfFrom)

                If testFromDate2 <= dateToCompare AndAlso dateToCompare <= testToDate2 Then
                    Return True
                Else
                    ' When enabled, Feb 29 counts as inside any range ending on Feb 28,
                    ' whatever the start date.
                    If doSpecialLeapYearComparison = True Then
                        'Dates that are not between (from and to range) MUST be checked for feb29/mar1 overlap
                        'Basically, if the date is feb 29 and to range is feb 28 then it lies within that range the next year (the to date is feb 28 and not mar 1)
                        Return IsBetweenDatesIgnoringYear_SpecialLeapYearDayMatch(dateToCompare, toDate)
                    End If
                End If
                Return False
            End If
        End If

    End Function

    Private Shared Function IsBetweenDatesIgnoringYear_SpecialLeapYearDayMatch(ByVal dateToCompare As Date, ByVal toDate As Date) As Boolean
        If dateToCompare.Month = 2 AndAlso dateToCompare.Day = 29 Then
            If toDate.Month = 2 AndAlso toDate.Day = 28 Then
                Return True
            End If
        End If
        Return False

    End Function


    ''' <summary>
    ''' Creates a date in the new year and return it
    ''' </summary>
    ''' <param name="dateTemplate"></param>
    ''' <param name="newYear"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeDateWithNewYear(ByVal dateTemplate As Date, ByVal newYear As Integer) As Date
        ' Throws ArgumentOutOfRangeException for a Feb 29 template in a non-leap year. The
        ' time of day is dropped.
        Dim dateWithNewYear As New Date(newYear, dateTemplate.Month, dateTemplate.Day)
        Return dateWithNewYear
    End Function
    

    ''' <summary>
    ''' Return date as beginning on the same month and day as dateTemplate but a year matching that of billfromYear.  If the resultant date is earlier than the bill from year, then add the year
    ''' </summary>
    ''' <param name="dateTemplate"></param>
    ''' <param name="billfromYear"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeDateWithNewYear(ByVal dateTemplate As Date, ByVal billfromYear As Date) As Date
        ' The day is clamped to the target month, so Feb 29 becomes Feb 28 in a non-leap year.
        Dim dayOfMonth As Integer = Math.Min(dateTemplate.Day, Date.DaysInMonth(billfromYear.Year, dateTemplate.Month))
        Dim dateWithNewYear As New Date(billfromYear.Year, dateTemplate.Month, dayOfMonth)

        'Feb 29, 2010 does not exist (2010 is not a leap year); 
        ' if the billfromdate is before the month/day match, '2/27/2010', then since the date w/new year is 02/28/2010, then the relationship will hold true. 
        If dateWithNewYear < billfromYear Then
            'The date/year combo could create a possible range overlap (because the date with year preceeds (starts before) the bill from date given.  So, adjust the year forward
            dateWithNewYear = dateWithNewYear.AddYears(1)
        End If

        Return dateWithNewYear
    End Function

    Public Shared Function GetEndOfDayDate(ByVal startDate As Date) As Date
        ' 23:59:59 of the same day, one second before midnight.
        Return DateAdd(DateInterval.Second, -1, DateAdd(DateInterval.Day, 1, startDate.Date))
    End Function

    Public Shared Function IsZeroDate(ByVal myDate As Date) As Boolean
        Dim zeroDate As Date
        ' Matches only the default Date (Date.MinValue). Any time of day makes the date
        ' non-zero.
        Return myDate = zeroDate
    End Function

    Public Shared Function MinDate(firstDate As DateTime, secondDate As DateTime) As DateTime
        ' On equal values, firstDate is returned. DateTime comparison ignores Kind, so the
        ' same ticks with different Kinds count as equal.
        If (firstDate <= secondDate) Then
            Return firstDate
        Else
            Return secondDate
        End If
    End Function
    Public Shared Function MaxDate(firstDate As DateTime, secondDate As DateTime) As DateTime
        If (firstDate >= secondDate) Then
            Return firstDate
        Else
            Return secondDate
        End If
    End Function
End Class
