' Runs the edit screen for custom dynamic billing report configuration and adds one extra ribbon
' button, "Add Elements From Text", in an "Element Tools" group. Clicks on toolbar tools come into
' ManageCustomActions. That button's click goes to the detail form that CreateDetailsForm built
' and stored in m_frmCustomDetail. Every other key goes to the base class. The button only works
' after CreateDetailsForm has run, because that is what sets the field.
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common.Actions
Public Class FrmDynamicBillingCustomReportSetupMain

    Private m_frmCustomDetail As FrmDynamicBillingCustomReportSetupDetail

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' The toolbar settings come from the shared GetSettings because MyBase.New must be the
        ' first statement, so no instance members can be called yet.
        MyBase.New(p_callBack, New DynamicBillingCustomReportMain(), GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("Dynamic Billing Custom Report Configuration", displayOption)
        helper.BeginNewGroup()
        helper.AddButtonTool(CustomKeys.AddElementsFromText, "Add Elements From Text", My.Resources.Images.Add32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.FinishNewGroup("Element Tools", "Element Tools", False)
        Return helper
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        ' The key from the clicked tool is matched against the CustomKeys constants, so the key
        ' given to AddButtonTool must stay equal to the Case value.
        Select Case e.Tool.Key
            Case CustomKeys.AddElementsFromText
                m_frmCustomDetail.AddMultipleElements()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Keeping this reference lets toolbar actions reach the detail form the base class shows.
        m_frmCustomDetail = New FrmDynamicBillingCustomReportSetupDetail()
        Return m_frmCustomDetail
    End Function

    ''' <summary>
    ''' These string constants serve as tool keys for the ribbon.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const AddElementsFromText As String = "Add Elements From Text"
    End Class
End Class
