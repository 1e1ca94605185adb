Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search


''' <summary>
''' Class for cancel work order workflow. Updates are handled
''' by the work order DAO under the work order update action key.
''' </summary>
''' <remarks></remarks>
Public Class WorkOrderCancel
  Inherits DAOBase
  Private Shared m_actionClass As CAIRS.Common.Actions.WorkOrderCancel

  Public Sub New()
    MyBase.New(Settings)
  End Sub


  Private Shared Function Settings() As DAOBaseHelper
    ' Settings runs on every construction, so each new instance replaces the shared action class
    ' that all instances read.
    m_actionClass = New CAIRS.Common.Actions.WorkOrderCancel
    Dim daoSettings As New DAOBaseHelper(m_actionClass, "Cancel Work Order")
    Return daoSettings
  End Function


  Protected Overrides Sub DoUpdate(p_modelState As ModelState)
    Dim workorderDao As New WorkOrder

    ' The action key is overwritten on the caller's model state so the work order DAO runs its
    ' standard update. Callers see "WorkOrder.UPDATE" afterwards, not the cancel key.
    p_modelState.ActionKey = "WorkOrder.UPDATE"

    'call standard work order action.
    workorderDao.ProcessRequest(p_modelState, m_UserPrivs)
  End Sub
End Class
