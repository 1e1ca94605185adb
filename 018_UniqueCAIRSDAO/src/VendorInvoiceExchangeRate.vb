' Data access for vendor invoice exchange rates. The shared Settings function builds the base
' configuration from a single DisplayList instance, which supplies the parent GUID field name, the
' insert/update display key and the list display.
Imports Unique.CoreBase

Public Class VendorInvoiceExchangeRate
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.VendorInvoiceExchangeRate

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Overloads Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.VendorInvoiceExchangeRate
        Dim _displayListClass As New Common.Display.Keys.VendorInvoiceExchangeRate.DisplayList

        Dim _groupSettings As New DAOBaseHelper(m_actionClass, "Vendor Invoice Exchange Rate")
        ' The parent GUID field name ties each exchange rate row to its parent record.
        _groupSettings.ParentGuidFieldName = _displayListClass.ParentGUIDFieldName
        _groupSettings.SourceSchema = New Unique.CAIRS.Common.Schema.VendorInvoiceExchangeRate
        _groupSettings.Displays.InsertUpdate = _displayListClass.DisplayKey
        _groupSettings.Displays.ListClass = _displayListClass

        Return _groupSettings
    End Function

End Class
