' Configures data access for custom report sections, which belong to a parent record. The display
' list provides the parent GUID field name and the insert/update display key, and it is also the
' list display. The base class does all listing and saving.
Imports Unique.CAIRS.Common.Schema
Public Class DynamicBillingCustomReportSection
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.DynamicBillingCustomReportSection
    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.DynamicBillingCustomReportSection()
        Dim helper As New DAOBaseHelper(m_actionClass, "Dynamic Billing Custom Report Configuration - Section")
        Dim display As New Common.Display.Keys.DynamicBillingCustomReportSection.DisplayList()
        helper.ParentGuidFieldName = display.ParentGUIDFieldName
        helper.SourceSchema = New Common.Schema.DynamicBillingCustomReportSection()
        helper.Displays.InsertUpdate = display.DisplayKey
        helper.Displays.ListClass = display


        Return helper
    End Function
End Class
