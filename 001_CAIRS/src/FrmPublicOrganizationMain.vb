Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of a public organization (Common.Actions.PublicOrganization); its details form is
''' FrmPublicOrganizationDetail.
''' </summary>
Public Class FrmPublicOrganizationMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window.</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Common.Actions.PublicOrganization, New ControlUtilities.UltraToolbar.ToolHelper("Public Organization", displayOption), deleteFunction)
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmPublicOrganizationDetail(m_deleteFunction)
    End Function

End Class
