' Configures a DAOBase for preventive maintenance job email records, taking both the parent GUID
' field name and the list display from the action class's DisplayList so the list and its parent
' link share one definition.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DTO


Public Class PreventiveMaintenanceJobEmail
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.PreventiveMaintenanceJobEmail

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PreventiveMaintenanceJobEmail
        Dim ret As New DAOBaseHelper(m_actionClass, "Preventive Maintenance Job Email")
        ret.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        ret.SourceSchema = New Common.Schema.PreventiveMaintenanceJobEmail

        ret.Displays.ListClass = m_actionClass.DisplayList
        Return ret
    End Function

End Class
