' Sets up a dialog for adding one speed dial group member. The constructor binds the add/modify
' control to the member table, limits Position to two digits from 20 to 49, and seeds the first
' row's Position. Save commits that row and returns OK; Cancel only closes.
Imports Unique.CAIRS.Common

Public Class FrmSpeedDialMemberAdd

    Sub New(ByVal setRecord As DataSet, ByVal filteredView As DataView, ByVal lastNumber As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        AddModifyControl1.Initialize(setRecord, filteredView, setRecord.Tables.IndexOf(Schema.SpeedDialGroupMember.TblName))

        ' The first digit can be 2 to 4 and the second 0 to 9, so 20 through 49 are accepted.
        AddModifyControl1.TheGrid.Rows.Band.Columns(Schema.SpeedDialGroupMember.Fields.Position.ToString).RegexPattern = "[2-4][0-9]"
        ' Out-of-range input such as 50 or 7 becomes 20, so the seeded value always matches the
        ' pattern.
        If lastNumber > 49 OrElse lastNumber < 20 Then
            lastNumber = 20
        End If
        AddModifyControl1.TheGrid.Rows(0).Cells(Schema.SpeedDialGroupMember.Fields.Position.ToString).SetValue(lastNumber, True)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The row is committed before DialogResult is set to OK and the form closes.
        AddModifyControl1.TheGrid.Rows(0).Update()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
