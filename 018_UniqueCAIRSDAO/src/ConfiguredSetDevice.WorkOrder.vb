Imports Unique.Utilities

Partial Public Class ConfiguredSetDevice

  ''' <summary>
  ''' Records the set against the work order (its work-order related record), through a fresh model
  ''' state that carries the caller's action key, as the other set handlers do.
  ''' </summary>
  Public Sub Do_WorkOrderRecord(workOrderGuid As System.Guid, recGuid As System.Guid, modState As ModelState)
    Dim woMS As ModelState = GetFreshModelState(recGuid, workOrderGuid)
    woMS.ActionKey = modState.ActionKey
    CreateWorkOrderRelatedRecord(workOrderGuid, recGuid, woMS)
  End Sub

End Class
