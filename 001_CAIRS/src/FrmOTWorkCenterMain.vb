Imports CAIRS.ControlUtilities.UltraToolbar

''' <summary>
''' Record window of a work center (Common.Actions.WorkCenter), opened by FrmOTWorkCenterMenu: the
''' work center's details (FrmOTWorkCenterDetail) with the menu's delete.
''' </summary>
Public Class FrmOTWorkCenterMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window (Nothing: none).</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.WorkCenter, New ToolHelper("Work Center", displayOption), deleteFunction)
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmOTWorkCenterDetail
    End Function

End Class
