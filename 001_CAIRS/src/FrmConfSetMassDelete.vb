' A form that bulk-deletes configured sets by set name. On load it fetches a SetMain dataset
' through the controller and shows only the SetName column for input. Submit requires two
' confirmations and a matching password before a delete search is sent through the controller. The
' form closes afterwards whatever the outcome.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Microsoft.SqlServer.MessageBox

Public Class FrmConfSetMassDelete

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        If DisplayMessage.Show("THIS IS IRREVERSIBLE!!!! DO YOU WANT TO CONTINUE?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
            If DisplayMessage.Show("ARE YOU SURE?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                ' The typed text is compared against a fixed value; any mismatch only shows a
                ' message.
                If txtPassword.Text = "<mass-delete-password>" Then
                    DoDelete()
                Else
                    DisplayMessage.ShowMessage("Invalid password", MsgBoxStyle.OkOnly, Nothing)
                End If
            End If
        End If
        ' Runs after every branch, including a declined confirmation or a wrong password.
        Me.Close()
    End Sub

    Private Sub FrmConfSetMassDelete_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This action supplies the dataset under the "DataSet" key that the grid is bound to.
        Dim ModState As New ModelState("SetMain.INSERT.BEGIN")
        WinController.TransferControl(ModState)
        Dim ds As DataSet = CType(ModState.HashTable("DataSet"), DataSet)
        Me.AddModifyDisplayControl1.Initialize(ds, 0, False)
        Displays.HideAllColumns(AddModifyDisplayControl1.TheGrid)
        Displays.ShowColumns(AddModifyDisplayControl1.TheGrid, New String() {SetMain.Fields.SetName.ToString})

    End Sub

    Private Sub DoDelete()
        'Step 1 - Delete Conf Sets
        Dim srch As New Group(SearchOperator.And)
        ' Only the first grid row is read, and sets are matched on an exact equality with its
        ' SetName value.
        srch.AddItemToSearch(New Item(SetMain.Fields.SetName.ToString(), "=", AddModifyDisplayControl1.TheGrid.Rows(0).Cells(SetMain.Fields.SetName.ToString()).Value, DbType.String, "", SimpleSqlFunctionType.None))
        Dim ms As New ModelState("SetManagement.DELETE")
        ms.HashTable.Add("SearchController_SearchGroup", srch)
        Try
            ' Any failure in the delete action is reported as a generic message and is not
            ' rethrown.
            WinController.TransferControl(ms)
        Catch ex As Exception
            DisplayMessage.ShowMessage(Me, "Some records could not be deleted. Try deleting these manually", "", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
        End Try

    End Sub

End Class
