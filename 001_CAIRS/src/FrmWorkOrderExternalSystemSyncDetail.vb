''' <summary>
''' Details of a work order external system sync (Common.Actions.WorkOrderExternalSystemSync), shown
''' by FrmWorkOrderExternalSystemSyncMain: the record editor over the sync's insert, select and
''' update actions.
''' </summary>
Public Class FrmWorkOrderExternalSystemSyncDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.WorkOrderExternalSystemSync)
    End Sub

End Class
