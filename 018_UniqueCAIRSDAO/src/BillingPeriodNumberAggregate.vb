' Sets up a DAOBase-derived data access class for billing period number aggregates by passing the
' base class a helper built from the matching action, schema and display definitions. It also
' handles one extra action key, which lists records by customer code.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display.Interfaces
Public Class BillingPeriodNumberAggregate
    Inherits DAOBase

#Region "Construct"

    Public Sub New()
        ' Settings is Shared because the base constructor call must come first, so its argument
        ' cannot use instance state.
        MyBase.New(BillingPeriodNumberAggregate.Settings)

    End Sub

    ''' <summary>
    ''' Defines the settings for this class
    ''' </summary>
    Private Overloads Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.BillingPeriodNumberAggregate, "Billing Period Number Aggregate")
        ' Records are sorted first by the name of the Id field.
        helper.PrimarySortField = Common.Schema.BillingPeriodNumberAggregate.Fields.BillingPeriodNumberAggregateId.ToString

        helper.SourceSchema = New Common.Schema.BillingPeriodNumberAggregate

        helper.Displays.InsertUpdate = "BillingPeriodNumberAggregate.InsertUpdate"
        helper.Displays.ListClass = New Common.Display.Keys.BillingPeriodNumberAggregate.DisplayList

        Return helper

    End Function

#End Region

#Region "Custom Actions"

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

        Select Case p_modelState.ActionKey
            Case "BillingPeriodNumberAggregate.LIST.ByCustomerCode"
                DoListByCustomerCode(p_modelState)
            ' Any other key goes to the base handler, so the base class still serves the keys it
            ' knows.
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoListByCustomerCode(ByVal p_modelState As Utilities.ModelState)
        ' Uses the by-customer-code display list instead of the default ListClass set in Settings.
        Me.DoList(p_modelState, New Common.Display.Keys.BillingPeriodNumberAggregate.DisplayListByCustomerCode, True)
    End Sub

#End Region

End Class
