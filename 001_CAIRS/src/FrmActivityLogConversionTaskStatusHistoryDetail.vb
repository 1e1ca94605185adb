Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' The status history of a user activity log conversion task: its runs
''' (Actions.UserActivityLogConversionTaskDetail: start and end, records processed and pending, last
''' status and message) as a read-only list, shown by FrmActivityLogConversionTaskMain. Each time
''' it is shown it lists the runs of the task its window holds.
''' </summary>
Public Class FrmActivityLogConversionTaskStatusHistoryDetail
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New UniqueActionSet(New Unique.CAIRS.Common.Actions.UserActivityLogConversionTaskDetail, "Task Status History"), False, True)
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Me.Visible Then Exit Sub
        Dim taskWindow As FrmGenericEditMain = TryCast(If(Me.MdiParent, Me.ParentForm), FrmGenericEditMain)
        If taskWindow Is Nothing Then Exit Sub
        ' The list is loaded again only when the window holds another task than the one listed.
        If Me.TreeController IsNot Nothing AndAlso Me.SearchGuid = taskWindow.DetailRecordGUID Then Exit Sub
        LoadData(taskWindow.DetailRecordGUID)
    End Sub

End Class
