' Provides the network device edit window. The constructor hands the base edit form a
' NetworkDevice action and a toolbar built by GetSettings, and toolbar clicks then arrive in
' ManageCustomActions. Keys defined in CustomKeys choose the handler: port range and GPS location
' requests are forwarded to the detail form that CreateDetailsForm creates and keeps in
' m_frmDeviceDetail. Every other key goes to the base class.
Imports Unique.Utilities.Menu
Public Class FrmNetworkDeviceMain

    ''' <summary>
    ''' Set only by CreateDetailsForm, and AddRange and AddGPSLocation call through it, so both
    ''' depend on the base having asked for the details form first.
    ''' </summary>
    Dim m_frmDeviceDetail As FrmNetworkDeviceDetail

    Public Sub New(p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.NetworkDevice, GetSettings(displayOption), deleteFunction)

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Shared Function GetSettings(displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper

        ' The toolbar is built as consecutive groups, each opened with BeginNewGroup and closed
        ' with FinishNewGroup. The General state button and the history tool share the Show group.
        Dim item As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Network Device", displayOption)

        With item
            .BeginNewGroup()

            .AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Router_Wireless_32, 3, Nothing, "StaySelected", False)
            FrmGenericEditMain.AddHistoryStateButtonTool(item)

            .FinishNewGroup("Show", "Show", False)

            AddMenuReportGroup(item)

            .BeginNewGroup()
            ' CustomKeys.AddRange is the tool key that ManageCustomActions matches when this
            ' button is clicked.
            .AddButtonTool(CustomKeys.AddRange, "Add Port Range", My.Resources.Images.Add32, 3, False, Nothing, False, True, -1)
            .FinishNewGroup("Manage Range", "Manage Range", False)

            .BeginNewGroup()

            .AddButtonTool(CustomKeys.AddGPSLocation, "Add GPS Location", My.Resources.Images.Building_search_32, 3, False, Nothing, False, True, -1)
            .FinishNewGroup("GPSLocation", "Location", False)

            AddFileAttachmentsGroup(item, New Unique.CAIRS.Common.Actions.NetworkDevice)

        End With

        Return item
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim key As String = e.Tool.Key

        ' The ViewDetails key and its ViewDetails.ShowItem variant both show the details, and keys
        ' not matched here fall through to the base implementation.
        Select Case key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case CustomKeys.AddGPSLocation
                AddGPSLocation()
            Case CustomKeys.AddRange
                AddRange()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub AddRange()
        m_frmDeviceDetail.AddRange()
    End Sub

    Private Sub AddGPSLocation()
        m_frmDeviceDetail.AddGPSLocation()
    End Sub

    Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
        m_frmDeviceDetail = New FrmNetworkDeviceDetail
        Return m_frmDeviceDetail
    End Function

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"

        Public Const AddRange As String = "Add Port Range"
        Public Const AddGPSLocation As String = "Add GPS Location"

    End Class
End Class
