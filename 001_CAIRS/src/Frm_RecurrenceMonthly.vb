Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Borderless panel for the monthly pattern: day N of every M months, or the nth weekday of
''' every M months, laid out by the designer. Frm_RecurrenceMain reads and fills its controls and
''' matches the list boxes' text against the enum member names they are filled with here.
''' </summary>
Public Class Frm_RecurrenceMonthly
    Inherits System.Windows.Forms.Form

    Private Sub Frm_RecurrenceMonthly_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.AddRange([Enum].GetNames(GetType(SwitchSyncMonthly.NthWeekDay)))
        ComboBox2.Items.AddRange([Enum].GetNames(GetType(SwitchSyncMonthly.DayOfTheWeek)))
    End Sub
End Class
