' Checks that a failed save of script arguments leaves the edited DataSet with its changes still
' pending. A one-row table is accepted and then edited, bound to the form's grid, and saved
' through the form's non-public NonAmcSave with a signed-in test database.
Imports System.Reflection

''' <summary>The switch sync project's script arguments (Frm_SwitchSyncProjectScriptArgs) saved with the project.</summary>
<Collection("User settings")>
Public Class SwitchSyncScriptArgsSaveTests

    <Fact>
    Public Sub AFailedSaveKeepsTheEditsPending()
        ' The database has no script argument table, so the save fails.
        Using db As New SignedInTestDatabase(), form As New CAIRS.Frm_SwitchSyncProjectScriptArgs()
            Dim args As New DataSet
            Dim table = args.Tables.Add("SwitchSyncScriptArgs")
            table.Columns.Add("GUID", GetType(Guid))
            table.Columns.Add("Value", GetType(String))
            table.Rows.Add(Guid.NewGuid, "old")
            ' AcceptChanges first makes "old" the original value, so setting "new" afterwards
            ' leaves one Modified row for HasChanges to report.
            args.AcceptChanges()
            table.Rows(0)("Value") = "new"
            Dim grid = DirectCast(GetType(CAIRS.Frm_SwitchSyncProjectScriptArgs).GetProperty("ugrDisplay", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(form), Infragistics.Win.UltraWinGrid.UltraGrid)
            grid.DataSource = args

            Dim saved = CBool(GetType(CAIRS.Frm_SwitchSyncProjectScriptArgs).GetMethod("NonAmcSave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {Unique.CAIRS.Common.Actions.SwitchSyncScriptArgs.Update}))

            Assert.False(saved)
            Assert.True(args.HasChanges())
        End Using
    End Sub

End Class
