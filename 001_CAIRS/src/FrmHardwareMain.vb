' Sets up the hardware edit window. The ribbon has a Show group with a General state button and
' the history button, followed by a file attachments group. The details form is FrmHardwareDetail,
' built with the window's WorkOrderInfo. A display option of 1 hides the default save-and-new
' action. The General key is handled here, and all other tool keys fall through to the base.
Option Explicit On
Option Strict On

Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common

''' <summary>
''' The window of a hardware record: its details form (FrmHardwareDetail) under a ribbon with the
''' details and history views and the file attachments.
''' </summary>
Public Class FrmHardwareMain
    Inherits FrmGenericEditMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, New Actions.Hardware, GetSettings(displayOption), deleteFunction)
    End Sub

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
    End Class

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        ' The ToolHelper is created with 0, and the real display option is applied through
        ' FormDisplayOptions on the next line.
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Hardware", 0L)
        settings.FormDisplayOptions = displayOption

        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.CellPhone_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(settings)
        settings.FinishNewGroup("Show", "Show", False)
        ' The attachments group gets its own Actions.Hardware instance, separate from the one
        ' passed to the base constructor.
        AddFileAttachmentsGroup(settings, New Actions.Hardware)

        ' Forms opened in detail mode do not need the save button.
        If displayOption = 1L Then
            settings.HideDefaultSaveAndNewAction = True
        End If
        Return settings
    End Function

    ''' <summary>
    ''' The override supplies FrmHardwareDetail as the details form and passes on the window's
    ''' WorkOrderInfo.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmHardwareDetail(Me.WorkOrderInfo)
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
                ' Exit Sub keeps the General click from also reaching the base handler at the end.
                Exit Sub
        End Select

        MyBase.ManageCustomActions(sender, e)
    End Sub

End Class
