' Configures a DAOBase for preventive maintenance job process history, with the parent GUID field
' name and list display taken from the action class's DisplayList. It adds one custom action,
' which lists related records through the record log display, and hands every other key to the
' base class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DTO

Public Class PreventiveMaintenanceJobProcess
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.PreventiveMaintenanceJobProcess

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PreventiveMaintenanceJobProcess
        Dim ret As New DAOBaseHelper(m_actionClass, "Preventive Maintenance Job Process History")
        ret.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        ret.SourceSchema = New Common.Schema.PreventiveMaintenanceJobProcessMain

        ret.Displays.ListClass = m_actionClass.DisplayList

        Return ret
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim actionKey As String = p_modelState.ActionKey
        Select Case actionKey
            ' The key is compared with the action class's ListRelatedRecordsKey rather than a
            ' literal, so Settings must have run and set m_actionClass first.
            Case m_actionClass.ListRelatedRecordsKey
                Me.ListRelatedRecords(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub ListRelatedRecords(ByVal p_modelState As Unique.Utilities.ModelState)
        ' Related records list through the record log display rather than the process display
        ' configured in Settings.
        Me.DoList(p_modelState, New Display.Keys.PreventiveMaintenanceJobRecordLog.DisplayList, True)
    End Sub

End Class
