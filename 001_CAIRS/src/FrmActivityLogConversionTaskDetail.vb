''' <summary>
''' Details of a user activity log conversion task (Actions.UserActivityLogConversionTask), shown by
''' FrmActivityLogConversionTaskMain: the task's name, period, batch size and status in the record
''' editor over the task's insert, select and update actions.
''' </summary>
Public Class FrmActivityLogConversionTaskDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.UserActivityLogConversionTask)
    End Sub

End Class
