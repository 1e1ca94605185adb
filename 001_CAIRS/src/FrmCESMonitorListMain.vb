Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.ControlUtilities.Generic
Public Class FrmCESMonitorListMain

    ''' <summary>
    ''' These keys link the toolbar registration to the click dispatch, so renaming one breaks the
    ''' other.
    ''' </summary>
    Private Class CustomKeys
        Public Const ActionGroup As String = "ActionGroup"
        Public Const DeleteInactiveInstances As String = "DeleteInactiveInstances"
    End Class

    Private m_frmMonitorDetail As FrmCESMonitorListDetail
    Public Sub New()
        ' GetSettings and ActionSet are Shared because they run as arguments to MyBase.New, before
        ' this instance exists.
        MyBase.New(GetSettings(), ActionSet())

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Main.PositionToMainForm(Me, True)

    End Sub
    ''' <summary>
    ''' Returns the unique action set for the dynamic toobar
    ''' </summary>
    ''' <remarks>Used as a parameter to the base to create the toolbar</remarks>
    Friend Shared Function ActionSet() As UniqueActionSet
        Dim ac As New UniqueActionSet("ServiceManagerConfiguration.LIST", Nothing, Nothing, Nothing, Nothing, "CES Monitor")
        ac.ImageForBanner = My.Resources.Images.Services_24
        Return ac
    End Function
    Private Shared Function GetSettings() As ToolHelper
        Dim settings As New ToolHelper("CES Monitor", 0)

        'hide buttons
        settings.HideDefaultDeleteAction = True
        settings.HideDefaultSaveAndCloseAction = True
        settings.HideDefaultSaveAndNewAction = True
        settings.HideRefreshAction = True

        'add new buttons
        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.DeleteInactiveInstances, "Delete Offline Instances", My.Resources.Images.Delete_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.FinishNewGroup(CustomKeys.ActionGroup, "Special Actions", False)

        Return settings
    End Function
    ''' <summary>
    ''' Manages any custom buttons on the toolbar
    ''' </summary>
    ''' <param name="sender">The toolbar itself</param>
    ''' <param name="e">Which tool has been clicked</param>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' The key must match the one registered in GetSettings; unmatched keys fall through to
            ' the base handler.
            Case CustomKeys.DeleteInactiveInstances : DeleteInactiveInstances()
            Case Else : MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub
    ''' <summary>
    ''' Builds a new instance of the list detail form
    ''' </summary>
    ''' <returns>This form</returns>
    Protected Overrides Function CreateListForm(p_actionSet As UniqueActionSet) As FrmGenericListDetails
        ' The reference is kept so the toolbar button can reach this detail form later.
        m_frmMonitorDetail = New FrmCESMonitorListDetail
        Return m_frmMonitorDetail
    End Function
    ''' <summary>
    ''' Asks the detail form to delete all monitors which are offline
    ''' </summary>
    Private Sub DeleteInactiveInstances()
        ' Relies on CreateListForm having run first, since m_frmMonitorDetail is only assigned
        ' there.
        m_frmMonitorDetail.DeleteInactiveInstances()
    End Sub
End Class
