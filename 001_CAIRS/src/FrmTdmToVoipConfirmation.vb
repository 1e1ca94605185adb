''' <summary>
''' Shows a summary of a TDM-to-VoIP move for the user to confirm. The constructor fills labels and
''' checkboxes from a TdmToVoipFormData. The buttons close the form with DialogResult OK or Cancel,
''' which a caller can branch on.
''' </summary>
Public Class FrmTdmToVoipConfirmation
    Public Sub New(ByVal dataFromTdmToVFrm As TdmToVoipFormData)


        InitializeComponent()

        ' The controls exist only after InitializeComponent, so they must be filled after it.
        lblFromSwitch.Text = dataFromTdmToVFrm.FromSwitch
        lblFromNumber.Text = dataFromTdmToVFrm.FromNumber
        lblToSwitch.Text = dataFromTdmToVFrm.ToSwitchName
        lblToNumber.Text = dataFromTdmToVFrm.ToSwitchNumber

        lblAssocSet.Text = dataFromTdmToVFrm.AssociationSet
        ' These checkboxes show the choices carried in the data, and no code here reads them back.
        chxExistingSet.Checked = dataFromTdmToVFrm.UpdateExistingSet
        chxBilling.Checked = dataFromTdmToVFrm.CopyBillingInfo
        chxFacilitiesConvert.Checked = dataFromTdmToVFrm.MoveFacilitiesinfo
        chxEquipment.Checked = dataFromTdmToVFrm.MoveEquipmentInfo


    End Sub

    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnContinue.Click
        ' DialogResult is set before Close so that the caller sees the choice.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCanc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCanc.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
