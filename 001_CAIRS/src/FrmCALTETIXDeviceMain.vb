''' <summary>
''' Edit window for one CALTETIX device. It shows a General details view and a history view, and builds
''' its details form with CreateDetailsForm.
''' </summary>
Public Class FrmCALTETIXDeviceMain
    Inherits CAIRS.FrmGenericEditMain

    ''' <summary>
    ''' The base constructor receives the callback, a new CALTETIXDevice action object, the toolbar
    ''' settings built by GetSettings from displayOption, and the delete delegate.
    ''' InitializeComponent runs only after the base form has been set up.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.CALTETIXDevice, GetSettings(displayOption), deleteFunction)
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the ribbon toolbar as one "Show" group, holding the General state button and the
    ''' shared history button, followed by the shared report group.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim toolHelper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("CALTETIX Device", displayOption)
        toolHelper.BeginNewGroup()
        toolHelper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        FrmGenericEditMain.AddHistoryStateButtonTool(toolHelper)
        toolHelper.FinishNewGroup("Show", "Show", False)
        FrmGenericEditMain.AddMenuReportGroup(toolHelper)

        ' This is the same key passed to AddStateButtonTool above, so the General button is the
        ' one registered as the details view.
        toolHelper.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return toolHelper
    End Function

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        ''' <summary>
        ''' A second key that ManageCustomActions handles exactly like ViewDetails.
        ''' </summary>
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    ''' <summary>
    ''' Both details keys open the details view, and every other tool key is passed to the base
    ''' implementation.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim toolKey As String = e.Tool.Key
        Select Case toolKey
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                Me.ShowDetails(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Each call returns a new detail form.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCALTETIXDeviceDetail()
    End Function
End Class
