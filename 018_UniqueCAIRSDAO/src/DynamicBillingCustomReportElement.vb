' Configures data access for custom report elements, which are child records of a parent record.
' The display list supplies the parent GUID field name, and its display key also serves as the
' insert/update display. List and edit screens therefore share one display definition. No
' behaviour is overridden.
Imports Unique.CAIRS.Common.Schema
Public Class DynamicBillingCustomReportElement
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.DynamicBillingCustomReportElement
    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.DynamicBillingCustomReportElement()
        Dim helper As New DAOBaseHelper(m_actionClass, "Dynamic Billing Custom Report Configuration - Element")
        Dim display As New Common.Display.Keys.DynamicBillingCustomReportElement.DisplayList()
        helper.ParentGuidFieldName = display.ParentGUIDFieldName
        helper.SourceSchema = New Common.Schema.DynamicBillingCustomReportElement()
        helper.Displays.InsertUpdate = display.DisplayKey
        helper.Displays.ListClass = display


        Return helper
    End Function
End Class
