' Builds the edit window for CALTETIX profile records. The constructor hands the base form a new
' CALTETIXProfile, a ribbon layout from GetSettings, and the callback and delete delegate supplied
' by the menu form. GetSettings is shared because it runs inside the MyBase.New call, before the
' instance exists. Clicks on the General button go through ManageCustomActions to ShowDetails, and
' CreateDetailsForm supplies the detail form the base shows.
Imports Unique.Utilities.Menu
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase
Imports UniqueWPFToolKit.Infrastucture

Public Class FrmCALTETIXProfileMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys used by both GetSettings and ManageCustomActions, so a key renamed in one place
    ''' must match the other.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails = "ViewDetails"
        Public Const ViewDetailsItem = "ViewDetails.ShowItem"

    End Class

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New CALTETIXProfile, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub


    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("CALTETIX Profile", displayOption)
        With settings

            .BeginNewGroup()
            .AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32,
                                Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
            FrmGenericEditMain.AddHistoryStateButtonTool(settings)
            .FinishNewGroup("Show", "Show", False)

            FrmGenericEditMain.AddMenuReportGroup(settings)
            ' Marks the General button as the base form's details state tool.
            .ViewDetailsStateToolKey = CustomKeys.ViewDetails
        End With

        Return settings
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            ' Keys not defined here are left to the base form's handling.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub


    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCALTETIXProfileDetail
    End Function

End Class
