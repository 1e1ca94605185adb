Imports System.Data.Common

Partial Public Class FrmAcdGroupMain
    Inherits FrmGenericEditMain

#Region "Generic Edit Main Members"
    Public Sub New(ByVal p_callback As FrmGenericEditMain.Callback, ByVal deletefunction As FrmGenericEditDetails.DeleteRecordDelegate)

        ' GetSettings is Shared because it runs as an argument to MyBase.New, before instance
        ' members exist.
        MyBase.New(p_callback, New Unique.CAIRS.Common.Actions.DistributionGroup, GetSettings(), deletefunction)

        Me.InitializeComponent()

    End Sub


    ' Override to provide the actual details form to be embedded
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Kept so the toolbar action can reach the embedded form; it stays Nothing until the base
        ' calls CreateDetailsForm.
        m_frmMemberList = New FrmAcdGroupDetails()

        Return m_frmMemberList
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Contains matches "UpdateGroup" anywhere in the key, so any such key comes here; keys
        ' without a Case below fall back to the base handler.
        If e.Tool.Key.Contains(UpdateGroup.ClassName) Then
            Do_ShowAction(sender, e)
        Else
            MyBase.ManageCustomActions(sender, e)
        End If

    End Sub

#End Region

#Region "ACD Group Members"
    '-------------------------------------------------------------------------------
    '   Purpose:  Return tool settings to display in main FRM
    '-------------------------------------------------------------------------------
    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim set1 As ControlUtilities.UltraToolbar.ToolHelper
        set1 = New ControlUtilities.UltraToolbar.ToolHelper("Distribution Group", 0)

        SetUpShowGroup(set1)

        Return set1
    End Function

    Private Shared m_subMemberMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool
    Private m_frmMemberList As FrmAcdGroupDetails

    Friend Shared Sub SetUpShowGroup(settings As ControlUtilities.UltraToolbar.ToolHelper)
        '   Add buttons to a group
        '   First begin a new group.
        settings.BeginNewGroup()

        ' This key ("UpdateGroup.SetSelectedAsPrimary") must stay equal to the Case in
        ' Do_ShowAction, or the click reaches only the base handler.
        settings.AddStateButtonTool(UpdateGroup.SetSelectedAsPrimary, "Set Selected As Primary", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        '   Now setup a group and add it to the main menu
        '   Note:  setting IsVisible to False here prevents ever getting run-time visible
        settings.FinishNewGroup("Update", "Update", False)

    End Sub

    Friend Class UpdateGroup
        Inherits System.Object

        Friend Const ClassName As String = "UpdateGroup"

        Friend Const SetSelectedAsPrimary As String = ClassName + ".SetSelectedAsPrimary"

    End Class
    Friend Class AutomaticCallDistributionGroup
        Inherits System.Object

        Friend Const ClassName As String = "AutomaticCallDistributionGroup"

        Friend Const Members As String = ClassName + ".Members"

    End Class
    Private Sub Do_ShowAction(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        '-------------------------------------------------------------------------------
        '   Purpose: Take appropriate action when a toolbar item has been clicked
        '-------------------------------------------------------------------------------

        Select Case e.Tool.Key
            Case UpdateGroup.SetSelectedAsPrimary
                Do_SetSelectedAsPrimary()
            Case Else
                ' Handle as a basic command.  Default to Details actions
                MyBase.ManageCustomActions(sender, e)

        End Select

    End Sub
    Private Sub Do_SetSelectedAsPrimary()

        ' Throws NullReferenceException if reached before CreateDetailsForm has set
        ' m_frmMemberList.
        m_frmMemberList.Do_SetSelectedAsPrimary()

    End Sub
#End Region

End Class
