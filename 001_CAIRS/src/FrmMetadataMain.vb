Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of one metadata entry (Common.Actions.SystemMetadataMain, which has open and
''' update keys but no insert); its details form is FrmMetadataDetail.
''' </summary>
Public Class FrmMetadataMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window.</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, Nothing, Nothing, Common.Actions.SystemMetadataMain.[Select], Common.Actions.SystemMetadataMain.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("Metadata", displayOption))
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmMetadataDetail
    End Function

End Class
