' Shows every set device in a grid with an added checkbox column and deletes the checked ones. The
' constructor requests the list through WinController with a "SetDevice.LIST" state, reads the
' DataSet it returns, adds the checkbox column, binds it and hides the two GUID columns. Delete
' sends one "SetDevice.DELETE" state per checked row, then unbinds, reloads and sets up the grid
' again.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Microsoft.SqlServer.MessageBox

Public Class FrmDeleteSetDevices
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        GetSets()
        SetUpGrid()
    End Sub
    Private Sub SetUpGrid()
        ' If GetSets failed, the grid stays unbound, and returning here avoids indexing columns
        ' that do not exist.
        If Me.uGrid.DataSource Is Nothing Then Return
        Me.uGrid.DisplayLayout.Bands(0).Columns(SetType.Fields.GUID.ToString).Hidden = True
        Me.uGrid.DisplayLayout.Bands(0).Columns("SetTypeBySwitchTypeGuid").Hidden = True

    End Sub
    Private Sub GetSets()
        Dim dsSets As DataSet
        Try
            Dim oState As New ModelState("SetDevice.LIST")
            CAIRS.WinController.TransferControl(oState)
            dsSets = DirectCast(oState.HashTable("DataSet"), DataSet)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
            Return
        End Try
        ' The column is only added after a successful load, because a failed request returns early
        ' without a DataSet.
        AddSelectionColumn(dsSets)
        Me.uGrid.DataSource = dsSets
    End Sub
    Private Sub AddSelectionColumn(ByRef dsSets As DataSet)
        ' Every row starts at False, so the checkbox shows unchecked instead of DBNull and the
        ' test in DoDelete sees a Boolean.
        Dim nDataColumn As New DataColumn("Selection Column", GetType(Boolean))
        dsSets.Tables(0).Columns.Add(nDataColumn)
        Dim newRow As DataRow
        For Each newRow In dsSets.Tables(0).Rows
            newRow("Selection Column") = False
        Next

    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles btnDelete.Click

        DoDelete()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
       ByVal e As System.EventArgs) Handles btnCancel.Click

        Close()

    End Sub

    Private Sub DoDelete()
        Dim rowEnum As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.uGrid.Rows.GetEnumerator
        While rowEnum.MoveNext

            Dim ugRow As Infragistics.Win.UltraWinGrid.UltraGridRow = rowEnum.Current
            If ugRow.Cells("Selection Column").Value Then

                Dim oState As New ModelState("SetDevice.DELETE")
                ' Both keys are rebuilt as Guid values from the cells' text, because the delete
                ' state carries Guid objects.
                oState.HashTable.Add("SetTypeGuid", New Guid(ugRow.Cells("GUID").Value.ToString))
                oState.HashTable.Add("SetTypeBySwitchTypeGuid", New Guid(ugRow.Cells("SetTypeBySwitchTypeGuid").Value.ToString))
                Try
                    WinController.TransferControl(oState)
                Catch ex As Exception
                    ' A failed delete only shows its error, so the loop goes on with the remaining
                    ' checked rows.
                    DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
                End Try
            End If
        End While
        ' Unbinding first makes the grid take the freshly loaded DataSet as a new source.
        Me.uGrid.DataSource = Nothing
        GetSets()
        SetUpGrid()

    End Sub
End Class
