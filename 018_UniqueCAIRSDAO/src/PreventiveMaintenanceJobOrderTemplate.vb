' Configures a DAOBase for preventive maintenance job order templates, with the schema
' PreventiveMaintenanceOrderTemplate and with the parent GUID field name and list display both
' taken from the action class's DisplayList.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DTO


Public Class PreventiveMaintenanceJobOrderTemplate
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.PreventiveMaintenanceJobOrderTemplate

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PreventiveMaintenanceJobOrderTemplate
        Dim ret As New DAOBaseHelper(m_actionClass, "Preventive Maintenance Job Order Template")
        ret.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        ret.SourceSchema = New Common.Schema.PreventiveMaintenanceOrderTemplate

        ret.Displays.ListClass = m_actionClass.DisplayList

        Return ret
    End Function

End Class
