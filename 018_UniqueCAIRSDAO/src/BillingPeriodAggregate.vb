' Sets up data access for billing period aggregates by passing the base class a helper built in a
' shared settings function, which fixes the action class, source schema, insert/update display key
' and default list display. Two custom list keys go to other display lists, and other keys fall
' through to the base handler.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema
Public Class BillingPeriodAggregate
    Inherits DAO.DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingPeriodAggregate
    Public Sub New()
        ' Settings is evaluated as the argument before the base constructor runs.
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        ' Each construction replaces this shared field, so it holds the action object made for the
        ' latest instance.
        m_actionClass = New Unique.CAIRS.Common.Actions.BillingPeriodAggregate
        Dim h As New DAOBase.DAOBaseHelper(m_actionClass, "Billing Period Aggregate")

        h.SourceSchema = New Unique.CAIRS.Common.Schema.BillingPeriodAggregate
        h.Displays.InsertUpdate = "BillingPeriodAggregate.InsertUpdate"
        h.Displays.ListClass = New Unique.CAIRS.Common.Display.Keys.BillingPeriodAggregate.DisplayList

        Return h
    End Function

    ''' <summary>
    ''' These two list keys reuse the BillingValidation display lists, one by vendor invoice and one
    ''' by customer code. Any other key goes to the base handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "BillingPeriodAggregate.LIST.BillingPeriodAggregateByInvoice"
                DoList(p_modelState, New Common.Display.Keys.BillingValidation.DisplayListByVendorInvoice, True)
            Case "BillingPeriodAggregate.LIST.BillingPeriodAggregateByCustomerCode"
                DoList(p_modelState, New Common.Display.Keys.BillingValidation.DisplayListByCustomerCode, True)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select


    End Sub

End Class
