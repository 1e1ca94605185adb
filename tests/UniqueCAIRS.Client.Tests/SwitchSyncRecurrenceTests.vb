Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>A switch's sync schedule window (Frm_SwitchSyncRecurrence, opened from the data sync center).</summary>
Public Class SwitchSyncRecurrenceTests

    <Fact>
    Public Sub AScheduleNotYetSetLoadsWithThePickersAtNow()
        ' The schedule rows as SwitchSyncManagement.SELECT.SELECTSCHEDULE hands them to LoadSwitchSyncInfo: a schedule
        ' not yet set has no next run (018 SwitchSync.GetDefaultScheduleRow leaves NextDateTime DBNull).
        Dim schedule As New SwitchSyncSchedule
        Dim t As New DataTable(schedule.TableName)
        t.Columns.Add(schedule.Fn(SwitchSyncSchedule.Fields.NextDateTime, False), GetType(Date))
        t.Columns.Add(schedule.Fn(SwitchSyncSchedule.Fields.RecurrenceInterval, False), GetType(Byte))
        t.Rows.Add(DBNull.Value, DataSync.RecurrenceInterval.Undefined)
        Dim ds As New DataSet
        ds.Tables.Add(t)
        Dim before As Date = Now
        Using form As New CAIRS.Frm_SwitchSyncRecurrence
            GetType(CAIRS.Frm_SwitchSyncRecurrence).GetMethod("LoadModToForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {ds})

            Dim range = DirectCast(form.Controls.Find("datRange", True).Single(), System.Windows.Forms.DateTimePicker)
            Assert.InRange(range.Value, before.AddSeconds(-1), Now)
        End Using
    End Sub

End Class
