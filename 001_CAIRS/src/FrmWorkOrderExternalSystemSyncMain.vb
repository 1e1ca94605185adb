''' <summary>
''' Edit form for work order external system sync records, built on the generic edit form. The
''' constructor gives the base a callback, a WorkOrderExternalSystemSync action, and a toolbar
''' helper titled for this screen using the caller's display option. It also gives the base a delete
''' delegate. GetSettings is Shared because it runs inside the MyBase.New call, before the instance
''' exists. CreateDetailsForm supplies a new detail form whenever the base asks for one.
''' </summary>
Public Class FrmWorkOrderExternalSystemSyncMain
    Inherits FrmGenericEditMain

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long,
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.WorkOrderExternalSystemSync, GetSettings(displayOption), _
                    deleteFunction)
        InitializeComponent()

    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As ControlUtilities.UltraToolbar.ToolHelper = New ControlUtilities.UltraToolbar.ToolHelper("Work Order External System Sync", displayOption)

        Return settings
    End Function

    Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
        Return New FrmWorkOrderExternalSystemSyncDetail()
    End Function

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

End Class
