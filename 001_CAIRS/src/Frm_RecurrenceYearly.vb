Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Borderless panel for the yearly pattern: every given month and day, or the nth weekday of a
''' given month, laid out by the designer. Frm_RecurrenceMain reads and fills its controls and
''' matches the list boxes' text against the enum member names they are filled with here.
''' </summary>
Public Class Frm_RecurrenceYearly
    Inherits System.Windows.Forms.Form

    Private Sub Frm_RecurrenceYearly_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.AddRange([Enum].GetNames(GetType(SwitchSyncYearly.MonthOfEveryOption)))
        ComboBox2.Items.AddRange([Enum].GetNames(GetType(SwitchSyncYearly.Nth)))
        ComboBox3.Items.AddRange([Enum].GetNames(GetType(SwitchSyncYearly.DayOfTheWeek)))
        ComboBox4.Items.AddRange([Enum].GetNames(GetType(SwitchSyncYearly.MonthOfNthWeekDayOption)))
    End Sub
End Class
