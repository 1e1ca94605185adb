' Asks whether to start a billing run now for the account type given to the constructor, or lets
' the user view the cycle plan first. On Yes, it sends a run request through TransferControl and
' reads the Guid of the new history row from the returned DataSet. It then opens a status tracker
' for that run under this form's owner and closes. If any step fails, an error form is shown and
' this dialog stays open.
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class FrmRunBillNow

#Region " Member "
    Dim m_accountType As Schema.BillingAccount.Account_Type

#End Region

#Region " Constructor "
    Public Sub New(ByVal acctType As Schema.BillingAccount.Account_Type)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_accountType = acctType
    End Sub
#End Region

    Private Sub btnViewCycle_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles btnViewCycle.Click
        Dim form As New FrmBillingCyclePlanMain(Nothing, m_accountType, Nothing)
        form.ShowForm()
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnYes.Click
        Dim mState As New ModelState("BillingCycleHistory.INSERT.RunBill")
        mState.HashTable("AccountType") = m_accountType

        Try
            TransferControl(mState)

            Dim billHist As DataSet = CType(mState.HashTable(ModelState.Key_DataSet), DataSet)
            Dim billHistGuid As Guid
            Dim bhTable As New Schema.BillingCycleHistory()

            ' The Guid of the first returned history row identifies the run to track.
            billHistGuid = CType(billHist.Tables(bhTable.TableName).Rows(0)(bhTable.Fn(Schema.BillingCycleHistory.Fields.Guid)), Guid)

            Dim statusForm As New FrmBillExecutionStatus(billHistGuid, m_accountType)
            ' Using this form's owner keeps the tracker attached to the parent window after this
            ' dialog closes.
            statusForm.Show(Me.Owner)

            Me.Close()

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Me.Close()
    End Sub

End Class
