Option Explicit On
Option Strict On

Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common

''' <summary>
''' The window of a circuit record: its details form (FrmCircuitDetail, which also lists the
''' circuit's segments) under a ribbon with the details and history views and the file
''' attachments, in the manner of the segment window (Frm_SettingsSegmentMain).
''' </summary>
Public Class Frm_SettingsCircuitMain
    Inherits FrmGenericEditMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, New Actions.Circuit, GetSettings(displayOption), deleteFunction)
    End Sub

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
    End Class

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Circuit", 0L)
        settings.FormDisplayOptions = displayOption

        settings.BeginNewGroup()
        ' The tool key must equal CustomKeys.ViewDetails, or ManageCustomActions will not route
        ' clicks to ShowDetailsFromRibbon.
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Circuit_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(settings)
        settings.FinishNewGroup("Show", "Show", False)
        AddFileAttachmentsGroup(settings, New Actions.Circuit)

        ' Forms opened in detail mode do not need the save button.
        If displayOption = 1L Then
            settings.HideDefaultSaveAndNewAction = True
        End If
        Return settings
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCircuitDetail(Me.m_deleteFunction, Me.WorkOrderInfo)
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
                Exit Sub
        End Select

        MyBase.ManageCustomActions(sender, e)
    End Sub

    ''' <summary>
    ''' The security group of the Circuit action; the circuit window also edits the circuit's
    ''' segments (listed under "Segment").
    ''' </summary>
    Public Shared Function RelatedActions() As Actions.ActionSecurityGroup
        Dim secGroup As New Actions.ActionSecurityGroup(New Actions.Circuit)
        secGroup.AddActionClass(New Actions.Segment, "Segment")
        Return secGroup
    End Function

End Class
