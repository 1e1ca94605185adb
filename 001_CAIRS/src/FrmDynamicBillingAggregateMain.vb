Option Strict On
Option Explicit On

''' <summary>
''' Window of one billing period aggregate of a billing run (opened from the billing run's aggregate
''' grid): FrmDynamicBillingAggregateDetail, which loads the aggregate with
''' "BillingRun.SELECT.Aggregate". The aggregate is read-only here, so no new, insert or update
''' action is given.
''' </summary>
Public Class FrmDynamicBillingAggregateMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long)
        MyBase.New(p_callBack, String.Empty, String.Empty, "BillingRun.SELECT.Aggregate", String.Empty, Nothing, New ControlUtilities.UltraToolbar.ToolHelper("Billing Period Aggregate", displayOption))
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmDynamicBillingAggregateDetail()
    End Function

End Class
