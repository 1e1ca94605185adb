' Configures a DAOBase for preventive maintenance job types, with its schema, insert/update
' display key and the action class's list display, and no parent link.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase

Public Class PreventiveMaintenanceJobType
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.PreventiveMaintenanceJobType

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PreventiveMaintenanceJobType
        Dim ret As New DAOBaseHelper(m_actionClass, "Preventive Maintenance Job Type")
        ret.SourceSchema = New Common.Schema.PreventiveMaintenanceJobType
        ret.Displays.InsertUpdate = "PreventiveMaintenanceJobType.InsertUpdate"
        ret.Displays.ListClass = m_actionClass.DisplayList
        Return ret
    End Function

End Class
