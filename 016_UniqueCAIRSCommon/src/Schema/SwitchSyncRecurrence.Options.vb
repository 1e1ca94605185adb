' The option enums of the switch sync recurrence tables (SwitchSyncRecurrenceMain and its
' Daily / Weekly / Monthly / Yearly pattern tables) that the client's recurrence dialog
' (001 Frm_RecurrenceMain) writes into their Byte columns and reads back. Member names are the
' ones the dialog uses; the values are the codes it documents (the day codes 0 to 6 are Sunday to
' Saturday as in DaysofWeek, then Day, WeekDay and WeekendDay; month codes are zero-based; the nth
' codes are those of MonthDayNumber).

Namespace Schema
    Partial Class SwitchSyncRecurrenceMain
        ''' <summary>EndDateType: no end, end after EndDateValue occurrences, or end by the date in EndDateValue.</summary>
        Public Enum EndDateType As Byte
            NoEndDate = 0
            EndAfterOccurrences = 1
            EndByDate = 2
        End Enum
    End Class

    Partial Class SwitchSyncDaily
        ''' <summary>DayOption: every NumberOfDays days, or every weekday.</summary>
        Public Enum DayOption As Byte
            EveryX_Days = 0
            EveryWeekDay = 1
        End Enum
    End Class

    Partial Class SwitchSyncMonthly
        ''' <summary>MonthOption: a day of every N months, or the nth weekday of every N months.</summary>
        Public Enum MonthOption As Byte
            DayOfMonths = 0
            NthWeekDay = 1
        End Enum

        ''' <summary>NthWeekDay column.</summary>
        Public Enum NthWeekDay As Byte
            First = 0
            Second = 1
            Third = 2
            Fourth = 3
            Last = 4
        End Enum

        ''' <summary>DayOfTheWeek column.</summary>
        Public Enum DayOfTheWeek As Byte
            Sunday = 0
            Monday = 1
            Tuesday = 2
            Wednesday = 3
            Thursday = 4
            Friday = 5
            Saturday = 6
            Day = 7
            WeekDay = 8
            WeekendDay = 9
        End Enum
    End Class

    Partial Class SwitchSyncYearly
        ''' <summary>YearOption: a month and day, or the nth weekday of a month.</summary>
        Public Enum YearOption As Byte
            MonthOfEvery = 0
            NthDayOfMonthOfNthWeekDay = 1
        End Enum

        ''' <summary>MonthOfEveryOption column.</summary>
        Public Enum MonthOfEveryOption As Byte
            January = 0
            February = 1
            March = 2
            April = 3
            May = 4
            June = 5
            July = 6
            August = 7
            September = 8
            October = 9
            November = 10
            December = 11
        End Enum

        ''' <summary>Nth column.</summary>
        Public Enum Nth As Byte
            First = 0
            Second = 1
            Third = 2
            Fourth = 3
            Last = 4
        End Enum

        ''' <summary>DayOfTheWeek column.</summary>
        Public Enum DayOfTheWeek As Byte
            Sunday = 0
            Monday = 1
            Tuesday = 2
            Wednesday = 3
            Thursday = 4
            Friday = 5
            Saturday = 6
            Day = 7
            WeekDay = 8
            WeekendDay = 9
        End Enum

        ''' <summary>MonthOfNthWeekDayOption column.</summary>
        Public Enum MonthOfNthWeekDayOption As Byte
            January = 0
            February = 1
            March = 2
            April = 3
            May = 4
            June = 5
            July = 6
            August = 7
            September = 8
            October = 9
            November = 10
            December = 11
        End Enum
    End Class
End Namespace
