Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of one billing cycle run (Common.Actions.BillingCycleHistory), opened by the bill
''' execution status window's details button: the generic details form over the run's new, insert,
''' open and update actions.
''' </summary>
Public Class FrmBillCycleHistoryMain
    Inherits FrmGenericEditMain

    ''' <param name="accountType">The account type of the run; it is the window's display option.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window (Nothing: none).</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal accountType As Common.Schema.BillingAccount.Account_Type, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, Common.Actions.BillingCycleHistory.InsertBegin, Common.Actions.BillingCycleHistory.Insert, Common.Actions.BillingCycleHistory.[Select], Common.Actions.BillingCycleHistory.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("Billing Cycle History", CLng(accountType)))
    End Sub

End Class
