' Shows one switch sync history record in the generic edit-details form; the constructor ties it
' to the SwitchSyncHistory action and this form's main data control, loading fills the description
' from the record's status message, and deletion needs the user's confirmation.
Partial Public Class FrmVoIPSwitchSyncHistoryDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.SwitchSyncHistory, Nothing, False)

        InitializeComponent()

        amcDetails = Me.amcMain
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Reads Status_Message from the record just loaded before handing back to the base step.
        Me.txtDescription.Text = Unique.Utilities.StringManip.ObjectToString(Me.amcMain.CurrentFieldValue("Status_Message"))
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Protected Overrides Function VerifyDelete() As Boolean
        Dim dr As DialogResult = DisplayMessage.Show("Deleting this sync history will cause all failed syncs to run again.  Completed syncs will no longer be linked to history.  Are you sure you want to continue?", _
                            "Delete Sync History Warning", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)
        ' Any answer other than Yes returns False.
        Return dr = Windows.Forms.DialogResult.Yes
    End Function
End Class
