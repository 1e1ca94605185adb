' Configures the data-access object for preventive maintenance jobs from the job main schema. It
' uses a named insert/update display and takes its list display class from the action instance.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Business

Public Class PreventiveMaintenanceJob
    Inherits DAOBase
    Private Shared m_actionClass As Actions.PreventiveMaintenanceJob

    Public Sub New()
        MyBase.New(Settings())
    End Sub


    Private Shared Function Settings() As DAOBaseHelper

        ' The action instance must exist before its DisplayList is read for the display settings
        ' below.
        m_actionClass = New Actions.PreventiveMaintenanceJob
        Dim _settings = New DAOBaseHelper(m_actionClass, "Preventive Maintenance Job")
        _settings.SourceSchema = New Schema.PreventiveMaintenanceJobMain

        With _settings.Displays
            .InsertUpdate = "PreventiveMaintenanceJob.InsertUpdate"
            .ListClass = m_actionClass.DisplayList

        End With

        Return _settings
    End Function

End Class
