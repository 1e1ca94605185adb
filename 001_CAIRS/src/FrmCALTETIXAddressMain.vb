' Edit window for CALTETIX address records that plugs into the generic edit main form. The shared
' GetSettings builds the ribbon toolbar before the base constructor runs, and CreateDetailsForm
' supplies the detail form the base uses. ManageCustomActions handles the details, sync and
' cancel-sync tools and passes every other tool key to the base. Both sync actions prompt to save
' first, then send the record GUID and the switch GUID read from the detail form's current values.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.GuidHelper

Public Class FrmCALTETIXAddressMain
    Inherits CAIRS.FrmGenericEditMain

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback,
                   ByVal displayOption As Long,
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.CALTETIXAddress, GetSettings(displayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New argument list, before the instance
    ''' exists.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim returnTool As New ControlUtilities.UltraToolbar.ToolHelper("CALTETIX Address", displayOption)
        returnTool.BeginNewGroup()
        returnTool.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        FrmGenericEditMain.AddHistoryStateButtonTool(returnTool)
        returnTool.FinishNewGroup("Show", "Show", False)
        FrmGenericEditMain.AddMenuReportGroup(returnTool)

        ' Ties the "General" state button to the base form's view-details handling, so it must
        ' keep the same key that ManageCustomActions matches.
        returnTool.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return returnTool
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case "Sync"
                ' The sync runs only when PromptSaveBeforeContinue returns True, so pending edits
                ' are dealt with before the GUIDs are sent.
                If PromptSaveBeforeContinue(True) Then
                    StandardSyncHelper.SyncNow("CALTETIXAddress", GuidFieldValue, GetSwitchGuid, True)
                End If
            Case "Cancel Sync"
                If PromptSaveBeforeContinue(True) Then
                    StandardSyncHelper.SyncCancel("CALTETIXAddress", GuidFieldValue, GetSwitchGuid, True)
                End If
            ' History, report and any other tool keys are left to the base implementation.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub
    Private Function GetSwitchGuid() As Guid
        ' Reads SwitchGUID from the detail form's current field value rather than the saved
        ' record, so an unsaved edit to it would be used here.
        Return ObjectToGuid(m_frmDetails.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.CALTETIXAddress.Fields.SwitchGUID.ToString))
    End Function
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCALTETIXAddressDetail
    End Function

End Class
