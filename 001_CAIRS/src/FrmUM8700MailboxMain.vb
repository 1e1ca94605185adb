' Provides the main edit window for UM 8700 mailbox records on the generic edit framework,
' supplying its ribbon layout and handling the tool clicks that the framework passes to
' ManageCustomActions. GetSettings runs inside the base constructor call, so the ribbon is defined
' before the form exists. The detail form from CreateDetailsForm is kept in a field so ribbon
' actions can reach it, and the sync actions take their switch identifier from the current detail
' record.
Imports System
Imports System.Windows.Forms

Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinToolbars


Public Class FrmUM8700MailboxMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' The ribbon definition and the click handler both use these keys, so a renamed key must match
    ''' in both places.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const ResetMailboxPassword As String = "Reset Mailbox Password"
    End Class

    Private m_frmMailboxDetail As FrmUM8700MailboxDetail

    Public Sub New(p_CallBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_CallBack, New Unique.CAIRS.Common.Actions.UM8700Mailbox(), GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Shared because it is evaluated in the MyBase.New call, before any instance state exists;
    ''' groups appear in the order added: Show, reports, Mailbox Actions, then sync.
    ''' </summary>
    Private Shared Function GetSettings(displayOption As Long) As ToolHelper
        Dim ribbonTools = New ToolHelper("UM 8700 Mailbox", displayOption)
        ribbonTools.BeginNewGroup()
        ribbonTools.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Mailed_Bill_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(ribbonTools)
        ribbonTools.FinishNewGroup("Show", "Show", False)


        AddMenuReportGroup(ribbonTools)

        ribbonTools.BeginNewGroup()
        ribbonTools.AddButtonTool(CustomKeys.ResetMailboxPassword, CustomKeys.ResetMailboxPassword, My.Resources.Images.Mailed_Bill_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        ribbonTools.FinishNewGroup("Mailbox Actions", "Mailbox Actions", False)


        StandardSyncHelper.AddSyncActionsToRibbon(ribbonTools, False)
        ' Marks which state button the framework treats as the details toggle.
        ribbonTools.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return ribbonTools
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case "Sync"
                ' Each record action first calls PromptSaveBeforeContinue and stops when it
                ' returns False.
                If Not PromptSaveBeforeContinue(True) Then Exit Sub
                StandardSyncHelper.SyncNow("UM8700Mailbox", GuidFieldValue, GetSwitchGuid, True)
            Case "Cancel Sync"
                If Not PromptSaveBeforeContinue(True) Then Exit Sub
                StandardSyncHelper.SyncCancel("UM8700Mailbox", GuidFieldValue, GetSwitchGuid, True)
            Case CustomKeys.ResetMailboxPassword
                If Not PromptSaveBeforeContinue(True) Then Exit Sub
                ' Depends on CreateDetailsForm having already stored the detail form.
                m_frmMailboxDetail.ResetMailboxPassword()
            Case Else
                ' Keys not handled here fall through to the base class.
                MyBase.ManageCustomActions(sender, e)

        End Select
    End Sub

    ''' <summary>
    ''' Reads the SwitchGUID field of the record in the details pane and converts it with
    ''' ObjectToGuid.
    ''' </summary>
    Private Function GetSwitchGuid() As Guid
        Return Unique.Utilities.GuidHelper.ObjectToGuid(m_frmDetails.amcDetails.CurrentFieldValue(Schema.UM8700Mailbox.Fields.SwitchGUID.ToString))
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmMailboxDetail = New FrmUM8700MailboxDetail()

        Return m_frmMailboxDetail
    End Function

End Class
