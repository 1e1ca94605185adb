' Configures a DAOBase for preventive maintenance job schedules, with the parent GUID field name
' and list display taken from the action class's DisplayList and with all record handling left to
' the base class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Public Class PreventiveMaintenanceJobSchedule
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.PreventiveMaintenanceJobSchedule

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PreventiveMaintenanceJobSchedule
        Dim ret As New DAOBaseHelper(m_actionClass, "Preventive Maintenance Job Schedule")
        ret.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        ret.SourceSchema = New Common.Schema.PreventiveMaintenanceJobSchedule
        ret.Displays.ListClass = m_actionClass.DisplayList
        Return ret
    End Function

End Class
