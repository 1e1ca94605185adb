Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of one logged service exception (Common.Actions.ServiceExceptionLog), opened from
''' the exception log list. Its details form is Frm_TabServiceExceptionLogDetailsGenMenu.
''' </summary>
Public Class Frm_SettingsServiceExceptionDetailsGenMenu
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window.</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, Common.Actions.ServiceExceptionLog.InsertBegin, Nothing, Common.Actions.ServiceExceptionLog.[Select], Common.Actions.ServiceExceptionLog.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("Service Exception", displayOption))
    End Sub

    ''' <summary>The log row is shown by the exception log's own details form.</summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New Frm_TabServiceExceptionLogDetailsGenMenu
    End Function

End Class
