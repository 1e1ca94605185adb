''' <summary>
''' Developer test launcher whose buttons open the address form (either empty or loaded with a fixed
''' Guid), the ribbon form, and the wait dialog.
''' </summary>
Public Class DevMain

    Private Sub btnTestAddressForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestAddressForm.Click

        Dim frm As New FrmAddressDetails
        frm.Show()
    End Sub

    Private Sub btnLaunchRibbonForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim frm As New FrmWithRibbon
        frm.Show()
    End Sub

    Private Sub btnEditAddressForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAddressForm.Click
        Dim frm As New FrmAddressDetails(New Guid("59a8dc59-a837-434e-9d23-3d55b87e1304"))
        frm.Show()
    End Sub

    Private Sub CallBack()
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowWaitDialog.Click

        Dim WaitDialog As New FrmSwitchProgress
        ' Passing Me as owner makes the dialog modal over this form, and this handler waits until
        ' the dialog closes.
        WaitDialog.ShowDialog(Me)

    End Sub
End Class
