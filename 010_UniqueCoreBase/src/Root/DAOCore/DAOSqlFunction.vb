Imports System.Text

Namespace Root.DAOCore

    ''' <summary>
    ''' T-SQL function text for query builders. The Shared members return the text of one function
    ''' call; an instance writes its calls straight into the caller's StringBuilder, in the order
    ''' they are made (like DAOSqlJoin), so they can be interleaved with the caller's own Append calls.
    ''' </summary>
    Public Class DAOSqlFunction

        Private m_sqlBuilder As StringBuilder

        Public Sub New(ByVal sqlBuilder As StringBuilder)
            m_sqlBuilder = sqlBuilder
        End Sub

        ''' <summary>ISNULL(expression, replacement); the replacement is written as given ("''", 0).</summary>
        Public Shared Function ReturnIsNull(ByVal expression As String, ByVal replacement As Object) As String
            Return "ISNULL(" & expression & ", " & Convert.ToString(replacement, Globalization.CultureInfo.InvariantCulture) & ")"
        End Function

        ''' <summary>The expression with leading and trailing blanks removed.</summary>
        Public Shared Function ReturnTrim(ByVal expression As String) As String
            Return "LTRIM(RTRIM(" & expression & "))"
        End Function

        ''' <summary>The database server's current date and time.</summary>
        Public Shared Function ReturnGetDateForNow() As String
            Return "GETDATE()"
        End Function

        ''' <summary>The date part of a date/time expression.</summary>
        Public Shared Function ReturnDateWithoutTime(ByVal expression As String) As String
            Return "CONVERT(DATE, " & expression & ")"
        End Function

        ''' <summary>Writes ISNULL(expression, replacement).</summary>
        Public Sub IsNull(ByVal expression As String, ByVal replacement As Object)
            m_sqlBuilder.Append(ReturnIsNull(expression, replacement))
        End Sub

        ''' <summary>Writes MONTH(expression), the month number 1 to 12.</summary>
        Public Sub Month(ByVal expression As String)
            m_sqlBuilder.Append("MONTH(").Append(expression).Append(")")
        End Sub

        ''' <summary>Writes DAY(expression), the day of the month 1 to 31.</summary>
        Public Sub Day(ByVal expression As String)
            m_sqlBuilder.Append("DAY(").Append(expression).Append(")")
        End Sub

        ''' <summary>DATEDIFF(interval, startExpression, GETDATE()): the time from the expression to now.</summary>
        Public Sub DateDiffForNow(ByVal interval As DateInterval, ByVal startExpression As String)
            DateDiffForCompareField(interval, startExpression, ReturnGetDateForNow())
        End Sub

        ''' <summary>DATEDIFF(interval, startExpression, endExpression).</summary>
        Public Sub DateDiffForCompareField(ByVal interval As DateInterval, ByVal startExpression As String, ByVal endExpression As String)
            m_sqlBuilder.Append("DATEDIFF(").Append(DatePartName(interval)).Append(", ").Append(startExpression).Append(", ").Append(endExpression).Append(")")
        End Sub

        ''' <summary>DATENAME(interval, expression), e.g. the month's name or the day number as text.</summary>
        Public Sub DateName(ByVal interval As DateInterval, ByVal expression As String)
            m_sqlBuilder.Append("DATENAME(").Append(DatePartName(interval)).Append(", ").Append(expression).Append(")")
        End Sub

        ''' <summary>Joins the text before and after it with a space: + ' ' +</summary>
        Public Sub AddPlusSpacePlus()
            m_sqlBuilder.Append(" + ' ' + ")
        End Sub

        ''' <summary>The text written into the StringBuilder so far.</summary>
        Public Overrides Function ToString() As String
            Return m_sqlBuilder.ToString()
        End Function

        Private Shared Function DatePartName(ByVal interval As DateInterval) As String
            Select Case interval
                Case DateInterval.Year : Return "year"
                Case DateInterval.Quarter : Return "quarter"
                Case DateInterval.Month : Return "month"
                Case DateInterval.DayOfYear : Return "dayofyear"
                Case DateInterval.Day : Return "day"
                Case DateInterval.WeekOfYear : Return "week"
                Case DateInterval.Weekday : Return "weekday"
                Case DateInterval.Hour : Return "hour"
                Case DateInterval.Minute : Return "minute"
                Case Else : Return "second"
            End Select
        End Function

    End Class

End Namespace
