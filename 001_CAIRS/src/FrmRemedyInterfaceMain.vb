' Defines the editing window for Remedy interface records. GetSettings builds a single Show ribbon
' group before the designer components are set up. ManageCustomActions turns a click on the
' details tool into ShowDetails(False). CreateDetailsForm builds the details form with the delete
' routine held by the base form, and the last details form made is kept in a field.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars

Public Class FrmRemedyInterfaceMain
    Inherits FrmGenericEditMain

    Private Class CustomKeys
        Public Shadows Const ViewDetails As String = "ViewDetails"
    End Class

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New RemedyInterface(), GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim returnVal As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Remedy Interface", displayOption)
        returnVal.BeginNewGroup()
        ' ViewDetails serves as both the button key and the state key set below, so the helper and
        ' ManageCustomActions agree on which button controls the details view.
        returnVal.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Subscriber_Manager_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        returnVal.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        AddHistoryStateButtonTool(returnVal)
        returnVal.FinishNewGroup("Show", "Show", False)
        Return returnVal
    End Function

    ''' <summary>
    ''' Replaced each time CreateDetailsForm runs, so it holds only the most recent details form.
    ''' </summary>
    Private m_frmDetail As FrmRemedyInterfaceDetail

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Hands the details form the delete delegate that the base form stores.
        m_frmDetail = New FrmRemedyInterfaceDetail(m_deleteFunction)
        Return m_frmDetail
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ' Passes False, where the collect location form passes True; all other keys go to
                ' the base handler.
                ShowDetails(False)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub
End Class
