' Configures data access for the top-level custom report configuration records. Unlike the
' element, section and file information classes, it sets no parent GUID field. It names its
' insert/update display with a fixed key string, and base behaviour is otherwise unchanged.
Imports Unique.CAIRS.Common.Schema
Public Class DynamicBillingCustomReportMain
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.DynamicBillingCustomReportMain
    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.DynamicBillingCustomReportMain()
        Dim helper As New DAOBaseHelper(m_actionClass, "Dynamic Billing Custom Report Configuration - Main")
        helper.SourceSchema = New Common.Schema.DynamicBillingCustomReportMain()
        helper.Displays.InsertUpdate = "DynamicBillingCustomReportMain.InsertUpdate"
        helper.Displays.ListClass = New Common.Display.Keys.DynamicBillingCustomReportMain.DisplayList()
        Return helper
    End Function

End Class
