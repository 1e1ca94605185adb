' Configures data access for the file information records of a custom report configuration, which
' belong to a parent record. The parent GUID field name and the insert/update display key both
' come from the display list, which is also the list display. Base class behaviour is used
' unchanged.
Imports Unique.CAIRS.Common.Schema
Public Class DynamicBillingCustomReportFileInfo
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.DynamicBillingCustomReportFileInfo
    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.DynamicBillingCustomReportFileInfo()
        Dim helper As New DAOBaseHelper(m_actionClass, "Dynamic Billing Custom Report Configuration - File Information")
        Dim display As New Common.Display.Keys.DynamicBillingCustomReportFileInfo.DisplayList()
        helper.ParentGuidFieldName = display.ParentGUIDFieldName
        helper.SourceSchema = New Common.Schema.DynamicBillingCustomReportFileInfo()
        helper.Displays.InsertUpdate = display.DisplayKey
        helper.Displays.ListClass = display


        Return helper
    End Function
End Class
