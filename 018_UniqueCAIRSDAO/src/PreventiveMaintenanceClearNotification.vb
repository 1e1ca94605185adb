' Defines a data-access object whose update clears a preventive maintenance job notification. It
' hands the model state to StandardActions.ClearNotification in place of the base update, and sets
' no source schema or displays.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Framework.PreventiveMaintenanceJob.Data
Imports Unique.Utilities

''' <summary>
''' Summary for Unique.CAIRS.DAO.PreventiveMaintenanceClearNotification
''' DAO for Standard actions for Preventive Maintenance Job
''' </summary>
Public Class PreventiveMaintenanceClearNotification
    Inherits DAOBase
    Private Shared m_actionClass As Actions.PreventiveMaintenanceClearNotification 'keep this private
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        ' Each construction replaces the shared action instance, so every object of this class
        ' sees the most recently created one.
        m_actionClass = New Actions.PreventiveMaintenanceClearNotification
        Dim _settings = New DAOBaseHelper(m_actionClass, "Clear Notification for Preventive Maintenance Job")

        Return _settings
    End Function

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        StandardActions.ClearNotification(p_modelState)
    End Sub


End Class
