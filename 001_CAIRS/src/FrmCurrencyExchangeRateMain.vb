Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of currency exchange rates (Common.Actions.CurrencyExchangeRate), opened by
''' FrmCurrencyExchangeRateMenu: the generic details form over the rate's new, insert, open and
''' update actions, with the menu's delete.
''' </summary>
Public Class FrmCurrencyExchangeRateMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window (Nothing: none).</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, Common.Actions.CurrencyExchangeRate.InsertBegin, Common.Actions.CurrencyExchangeRate.Insert, Common.Actions.CurrencyExchangeRate.[Select], Common.Actions.CurrencyExchangeRate.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("Currency Exchange Rate", displayOption))
    End Sub

End Class
