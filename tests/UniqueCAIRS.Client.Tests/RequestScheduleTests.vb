' Checks that the schedule form's data-loaded handler lets a 03:30 run and a 15:30 run read
' differently in the grid's start and end columns. The test hosts a bare UltraGrid and uses
' reflection on the base class's private members to give the form a tree controller over that
' grid. It then binds a two-row table and calls the handler directly.
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>The scheduled script requests list (FrmRequestSchedule) shows when each run starts and ends.</summary>
<Collection("WinForms")>
Public Class RequestScheduleTests

    <Fact>
    Public Sub AnAfternoonStartIsShownApartFromAMorningOne()
        Using form As New CAIRS.FrmRequestSchedule(), host As New Windows.Forms.Form, grid As New UltraGrid
            host.Controls.Add(grid)
            Dim actionSet = DirectCast(GetType(CAIRS.FrmGenericListDetails).GetField("m_actionSet", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), UniqueActionSet)
            ' The controller is built around the form's own action set, read just above, so the
            ' handler reaches the test's grid through the form's controller.
            GetType(CAIRS.FrmGenericListDetails).GetProperty("m_treeController", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, New UniqueGridTreeController(grid, actionSet))
            ' Two runs, one starting in the morning and one in the afternoon.
            Dim table As New DataTable
            table.Columns.Add("Start_Date", GetType(Date))
            table.Columns.Add("EndDate", GetType(Date))
            ' Both rows fall on one day with the same minutes and differ only in 3 versus 15
            ' o'clock. If a format dropped AM/PM, both would read 3:30 and the assertions below
            ' would fail.
            table.Rows.Add(New Date(2024, 3, 5, 3, 30, 0), New Date(2024, 3, 5, 4, 0, 0))
            table.Rows.Add(New Date(2024, 3, 5, 15, 30, 0), New Date(2024, 3, 5, 16, 0, 0))
            grid.DataSource = table

            ' Both arguments are Nothing, so the handler runs as though the controller had raised
            ' its data-loaded event.
            GetType(CAIRS.FrmRequestSchedule).GetMethod("treeController_DataLoaded", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {Nothing, Nothing})

            Assert.NotEqual(grid.Rows(0).Cells("Start_Date").Text, grid.Rows(1).Cells("Start_Date").Text)
            Assert.NotEqual(grid.Rows(0).Cells("EndDate").Text, grid.Rows(1).Cells("EndDate").Text)
        End Using
    End Sub

End Class
