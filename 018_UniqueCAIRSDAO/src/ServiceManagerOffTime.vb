' Configures data access for service manager off times as child rows: the parent-guid field name
' and the list class both come from the action class's list display, so the helper filters on the
' field that display declares.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase

Public Class ServiceManagerOffTime : Inherits DAOBase
#Region "  Create "

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.ServiceManagerOffTime
        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass, "Service Manager Off Time")
        helper.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        helper.SourceSchema = New Schema.ServiceManagerOffTime
        helper.Displays.ListClass = m_actionClass.DisplayList

        Return helper
    End Function
#End Region

#Region "  variables   "

    Private Shared m_actionClass As Common.Actions.ServiceManagerOffTime

#End Region

End Class
