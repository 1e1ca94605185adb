Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities

Public Class WorkOrderHold
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared m_actionClass As Common.Actions.WorkOrderHold
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.WorkOrderHold
        Dim help As New DAOBaseHelper(m_actionClass, "Work Order Hold")
        Return help
    End Function

    ''' <summary>
    ''' Hold updates go through the WorkOrder DAO rather than the base update, using the current
    ''' privileges.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        Dim workOrderDAO As New DAO.WorkOrder
        'We will set the model state action key to WorkOrder.UPDATE
        'This will be used identify the WorkOrder View
        p_modelState.ActionKey = "WorkOrder.UPDATE"
        ' The caller's ModelState is passed on and changed, so its ActionKey remains
        ' "WorkOrder.UPDATE" after this returns.
        workOrderDAO.ProcessRequest(p_modelState, m_UserPrivs)
    End Sub

End Class
