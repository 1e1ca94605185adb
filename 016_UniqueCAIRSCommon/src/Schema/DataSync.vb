Imports Unique.Utilities

Namespace Schema
#Region "Schema"
Public Class DataSync

    Public Enum AVAYASyncType
        Port_Sync = 0&
        ''' <summary>
        ''' The upper bound equals Port_Sync, the only type, so a loop from 0 to the upper bound
        ''' runs once.
        ''' </summary>
        AVAYASyncTypeUbound = 0

    End Enum


    Public Enum CS2100SyncType
        Port_Sync = 0&
        CS2100SyncTypeUbound = 0

    End Enum

    Public Enum DailyInterval
        Every_Day = 0&
        EveryWeekday = 1&
        Undefined = 2&
    End Enum

    Public Enum DaysofWeek
        ''' <summary>
        ''' The numbering runs Sunday = 0 to Saturday = 6, the same as System.DayOfWeek.
        ''' </summary>
        Sunday = 0&
        Monday = 1&
        Tuesday = 2&
        Wednesday = 3&
        Thursday = 4&
        Friday = 5&
        Saturday = 6
    End Enum

    Public Enum EWSDSyncType As Byte
        ''' <summary>
        ''' EWSD types start at 100, not 0. The bounds cover 100 through 104, so a type added after
        ''' Time_Sync also needs the upper bound moved.
        ''' </summary>
        Port_Sync = 100
        FKM_Sync = 101
        Set_Device_Sync = 102
        Hunt_Group_Sync = 103
        Time_Sync = 104
        EWSDSyncTypeLbound = Port_Sync
        EWSDSyncTypeUbound = Time_Sync
        ' Report-only sync types of 018 SwitchSync (remote DN and hunt group pilot dumps); after the bounds, so the
        ' scheduled types 100 to 104 stay as they are.
        REMOTEDN = 105
        HUNTGROUPPILOT = 106

    End Enum

    Public Enum IsNumAssigned
        NotInNumberPlan = 0
        Assigned = 1
        NotAssigned = 2
    End Enum

    Public Enum MonthDayNumber
        First = 0
        ''' <summary>
        ''' Members after First count up by one, so Last is 4.
        ''' </summary>
        Second
        Third
        Fourth
        Last

    End Enum

    Public Enum MonthInterval
        Day_OfEvery_Month = 0
        The_OfEvery_Month = 1
        Undefined = 2
    End Enum

    Public Enum MonthTheWeekOrder
        Day = 0
        Weekday
        Weekendday
        Sunday
        Monday
        Tuesday
        Wednesday
        Thursday
        Friday
        Saturday
    End Enum

    Public Enum RecurrenceInterval As Integer
        Daily = 0
        Weekly
        Monthly
        Undefined
    End Enum

    Public Enum SwitchDataStatus
        IgnoreRec = 0
        AddRec
        ModifyRec
        DeleteRec
        ' Comparison results of a switch row against CAIRS (018 SwitchSync stores them in the sync rows' Status).
        Data_Match = 4
        Data_MissMatch = 5
        Exist_In_Cairs_Only = 6
        Exist_In_Switch_Only = 7
    End Enum
End Class
#End Region

End Namespace
