Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' The underfunded cost transfers of one billing account (BillingFundedProgramUnderfundedCostTransfer.LIST.ByAccount),
''' opened from an account row of the underfunded transfer menu's summary views; the caller passes
''' the account's GUID as the list's "GUID" constant.
''' </summary>
Public Class FrmFundedProgramUnderfundedTransferListMain
    Inherits FrmGenericListMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback)
        MyBase.New(p_callBack, New ControlUtilities.UltraToolbar.ToolHelper("Underfunded Cost Transfers", 0L), ActionSet())
    End Sub

    Private Shared Function ActionSet() As UniqueActionSet
        Dim result As New UniqueActionSet(Actions.BillingFundedProgramUnderfundedCostTransfer.ListByAccount, Nothing, Nothing, Actions.BillingFundedProgramUnderfundedCostTransfer.Update, Actions.BillingFundedProgramUnderfundedCostTransfer.Delete, "Underfunded Cost Transfers of the Account")
        result.ImageForBanner = My.Resources.Images.Accounts_24
        Return result
    End Function

End Class
