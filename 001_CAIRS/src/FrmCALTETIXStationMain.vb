' Provides the editing window for CALTETIX Station records on top of the generic edit form.
' GetSettings builds the ribbon before the instance exists: a "General" state button, history and
' report groups. ManageCustomActions sends tool clicks either to the details view or to the sync
' and cancel-sync calls. Those calls pass the record's GUID together with a switch GUID that is
' read from the details form.
Imports System.Windows.Forms
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.Base.ActionBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class FrmCALTETIXStationMain
    Inherits CAIRS.FrmGenericEditMain

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings must be Shared because it runs inside the MyBase.New argument list, before
        ' any instance member can be used.
        MyBase.New(p_callBack, New Actions.CALTETIXStation(), GetSettings(displayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper
        Dim tempToolHelper = New ToolHelper("CALTETIX Station", displayOption)
        tempToolHelper.BeginNewGroup()
        ' The General button's key is ViewDetails, the same key set as ViewDetailsStateToolKey
        ' below and handled in ManageCustomActions.
        tempToolHelper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(tempToolHelper)

        tempToolHelper.FinishNewGroup("Show", "Show", False)
        AddMenuReportGroup(tempToolHelper)

        tempToolHelper.ViewDetailsStateToolKey = CustomKeys.ViewDetails


        Return tempToolHelper
    End Function


    Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)
        Select Case e.Tool.Key
            ' The ribbon button key and the "ViewDetails.ShowItem" key both open the details view.
            Case CustomKeys.ViewDetails,
                 CustomKeys.ViewDetailsItem
                ShowDetails(True)

            Case "Sync"
                ' Syncing goes ahead only when PromptSaveBeforeContinue returns True, so pending
                ' edits are dealt with before the sync request is sent.
                If PromptSaveBeforeContinue(True) Then
                    StandardSyncHelper.SyncNow("CALTETIXStation", Me.GuidFieldValue, GetSwitchGuid(), True)
                End If
            Case "Cancel Sync"
                If PromptSaveBeforeContinue(True) Then
                    StandardSyncHelper.SyncCancel("CALTETIXStation", Me.GuidFieldValue, GetSwitchGuid(), True)
                End If
            Case Else
                ' Keys not handled here fall through to the base form's handling.
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Function GetSwitchGuid() As Guid
        ' Reads the current SwitchGUID value from the details form's field control, so the details
        ' form must already exist when Sync or Cancel Sync is clicked.
        Return GuidHelper.ObjectToGuid(m_frmDetails.amcDetails.CurrentFieldValue(CALTETIXStation.Fields.SwitchGUID.ToString, True))

    End Function

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    ''' <summary>
    ''' The base form calls this factory to get the station-specific details form.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCALTETIXStationDetail()
    End Function
End Class
