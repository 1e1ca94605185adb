' Dispatches switch sync management requests by action key: deleting the sync log, and selecting,
' saving or removing a schedule. Each request is passed to a new SwitchSync instance together with
' the caller's privileges. The privileges given to ProcessRequest replace any set through the
' constructor. Any other key raises a UniqueException built from the InvalidAction resource text.
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.MetadataService

Public Class SwitchSyncManagement : Implements IDAOHandler

    ''' <summary>
    ''' Holds the privileges passed on to SwitchSync; each ProcessRequest call overwrites the value.
    ''' </summary>
    Private m_UserPrivs As Unique.CAIRS.Common.Privileges

    Public Sub New()

    End Sub

    Public Sub New(ByVal privs As Unique.CAIRS.Common.Privileges)
        m_UserPrivs = privs
    End Sub

    ''' <summary>
    ''' A new SwitchSync is created per request, so nothing carries over between calls except the
    ''' stored privileges.
    ''' </summary>
    Public Sub ProcessRequest(ByVal p_modelState As ModelState, ByVal p_privileges As Privileges) Implements IDAOHandler.ProcessRequest
        Dim SwitchSync As New Unique.CAIRS.DAO.SwitchSync
        m_UserPrivs = p_privileges

        Select Case p_modelState.ActionKey
            Case "SwitchSyncManagement.UPDATE.DELETESWITCHSYNCLOG"
                SwitchSync.Do_DeleteSwitchSyncLog_EWSD(p_modelState, m_UserPrivs)
            Case "SwitchSyncManagement.SELECT.SELECTSCHEDULE"
                SwitchSync.Do_SelectSchedule(p_modelState, m_UserPrivs)
            Case "SwitchSyncManagement.UPDATE.SAVESCHEDULE"
                SwitchSync.Do_SaveSchedule(p_modelState, m_UserPrivs)
            Case "SwitchSyncManagement.DELETE.REMOVESCHEDULE"
                SwitchSync.Do_RemoveSchedule(p_modelState, m_UserPrivs)
            Case Else
                ' Unrecognized keys fail here instead of being ignored; the message includes the
                ' key that was received.
                Throw New UniqueException(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select

    End Sub
End Class
