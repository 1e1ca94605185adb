' Serves lists from the insufficient funds details view, sorted by billing end date. Two custom
' action keys list the same data through their own display classes, one by customer code and one
' by billing period. The default list is overridden to use the same three-argument DoList with the
' display list configured in Settings.
Imports Unique.CAIRS.Common.Schema
Public Class BillingRunInsufficientFundsDetails
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' This class keeps no shared action field; the action object goes straight into the helper.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As New DAOBaseHelper(New Common.Actions.BillingRunInsufficientFundsDetails(), "BillingRunInsufficientFundsDetails")
        helper.PrimarySortField = Common.Schema.View.BillingRunInsufficientFundsDetails.Fields.Billing_End_Date.ToString()
        helper.SourceSchema = New Common.Schema.View.BillingRunInsufficientFundsDetails()
        helper.Displays.InsertUpdate = "BillingRunInsufficientFundsDetails.InsertUpdate"
        helper.Displays.ListClass = New Common.Display.Keys.BillingRunInsufficientFundsDetails.DisplayList()
        Return helper
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "BillingRunInsufficientFundsDetails.LIST.ByCustomerCode"
                DoListByCustomerCode(p_modelState)
            Case "BillingRunInsufficientFundsDetails.LIST.ByBillingPeriod"
                DoListByBillingPeriod(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoListByCustomerCode(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.BillingRunInsufficientFundsDetails.DisplayListByCustomerCode(), True)
    End Sub

    Private Sub DoListByBillingPeriod(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.BillingRunInsufficientFundsDetails.DisplayListByBillingPeriod(), True)
    End Sub

    ''' <summary>
    ''' m_settings.Displays.ListClass is the DisplayList assigned in Settings. Routing through it
    ''' sends the default list down the same overload, with the same flag, as the two custom lists.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        DoList(p_modelState, m_settings.Displays.ListClass, True)
    End Sub
End Class
