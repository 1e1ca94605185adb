' Provides the edit form for CALTETIX Zone records. The constructor gives the generic edit base a
' new CALTETIXZone action and a toolbar layout built by GetSettings. A click on either custom
' ViewDetails key opens the details view. That view's form comes from CreateDetailsForm, and
' clicks on any other tool key go to the base handler.
Option Strict On
Imports CAIRS.ControlUtilities
Imports Unique.Cairs.APIBase

Public Class FrmCALTETIXZoneMain

#Region "Custom Toolbar Keys"
    ''' <summary>
    ''' These keys are shared by GetSettings and ManageCustomActions, so a click is only routed here
    ''' when the two strings match.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class
#End Region
    Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.CALTETIXZone(), GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' This is Shared because it runs in the MyBase.New argument list, before the instance exists.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper

        Dim settings As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("CALTETIX Zone", displayOption)

        '-------------------------------------------------------------------------------------------------------
        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(settings)
        settings.FinishNewGroup("Show", "Show", False)
        AddMenuReportGroup(settings)

        ' Tells the base which state button stands for the details view.
        settings.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return settings
    End Function
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' Both the ribbon button key and its ".ShowItem" variant open the details view.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub
    Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
        Return New CAIRS.FrmCALTETIXZoneDetail
    End Function

End Class
