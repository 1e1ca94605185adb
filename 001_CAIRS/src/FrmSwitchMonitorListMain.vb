' Builds the list form for monitors and hands its toolbar settings and action set to the generic
' list base class. The toolbar hides the default delete, save-and-close, save-and-new and refresh
' actions and adds a single Clear Monitor button in its own group. Clicking that button sends a
' ModelState carrying a fixed action key to WinController. Any other tool click is passed to the
' base class.
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.Proxies
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Controllers
Imports CAIRS.ControlUtilities.UltraToolbar
Imports UI = UICommon.Controls
Imports UniqueDO = Unique.CoreBase.DO
Imports Unique.Cairs.DO
Imports CAIRS.ControlUtilities.Classes
Imports Infragistics.Win.UltraWinToolbars
Imports System.Windows.Forms

''' <summary>
''' For the list of Monitors
''' </summary>
Public Class FrmSwitchMonitorListMain
    Inherits CAIRS.FrmGenericListMain

    ''' <summary>
    ''' These keys link the button added in Settings to the case matched in ManageCustomActions, so
    ''' changing one without the other leaves the button unhandled.
    ''' </summary>
    Private Class CustomKeys
        Public Const ActionGroup As String = "ActionGroup"
        Public Const ClearMonitor As String = "ClearMonitor"

    End Class

#Region "Constructors"

    Public Sub New()
        ' Settings and ActionSet are Shared so they can be called within the base constructor
        ' call, before the instance exists.
        MyBase.New(Settings(), ActionSet())

        InitializeComponent()
    End Sub

#End Region

#Region "New Action set"
    Friend Shared Function ActionSet() As CAIRS.ControlUtilities.Generic.UniqueActionSet
        Dim retval As New CAIRS.ControlUtilities.Generic.UniqueActionSet("Switch.LIST.Monitor", Nothing, Nothing, Nothing, Nothing, "WOPR Monitor")
        retval.ImageForBanner = My.Resources.Images.Switches_24
        Return retval
    End Function
#End Region

#Region "Add some new buttons"
    Private Shared Function Settings() As ToolHelper
        Dim retval As New ToolHelper("WOPR Monitor")

        retval.HideDefaultDeleteAction = True
        retval.HideDefaultSaveAndCloseAction = True
        retval.HideDefaultSaveAndNewAction = True
        retval.HideRefreshAction = True
        ' The button must sit between BeginNewGroup and FinishNewGroup so it lands in the Special
        ' Actions group.
        retval.BeginNewGroup()
        retval.AddButtonTool(CustomKeys.ClearMonitor, "Clear Monitor", My.Resources.Images.Switch_32, RibbonToolSize.Large)
        retval.FinishNewGroup(CustomKeys.ActionGroup, "Special Actions")
        Return retval

    End Function

#End Region

#Region "Control Actions"
    ''' <summary>
    ''' Validate and respond to toolbar actions
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ClearMonitor
                ClearMonitor("Switch.DELETE.ClearMonitor")
            Case Else
                ' Unmatched keys go to the base class so the remaining default actions keep
                ' working.
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub ClearMonitor(ByVal actionKey As String)
        ' Only the action key is passed, with no selected row or other form data.
        Dim ms As New Unique.Utilities.ModelState(actionKey)
        WinController.TransferControl(ms)

        ' Shown once TransferControl returns, without checking any result.
        DisplayMessage.ShowMessage("Monitor Cleared")
    End Sub

#End Region

#Region "CreateListForm"
    Protected Overrides Function CreateListForm(ByVal p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet) As CAIRS.FrmGenericListDetails
        Return New FrmSwitchMonitorListDetail
    End Function
#End Region

End Class
