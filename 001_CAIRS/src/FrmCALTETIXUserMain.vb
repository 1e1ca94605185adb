' Builds the main edit form for CALTETIX User records on top of the generic edit-main form. It
' hands the base a CALTETIXUser action, a ribbon toolbar definition, and the caller's callback and
' delete delegate. The toolbar's view-details state key links the "General" button to the details
' view. Clicks on that key or its item key open the details, and all other keys fall back to the
' base handler.
Imports Unique.CAIRS.Common

Public Class FrmCALTETIXUserMain
    Inherits FrmGenericEditMain

#Region "CustomKeys"
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        ''' <summary>
        ''' Derived as "ViewDetails.ShowItem", so ManageCustomActions treats both keys as the same
        ''' request.
        ''' </summary>
        Public Const ViewDetailsItem As String = ViewDetails & ".ShowItem"
    End Class
#End Region

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared because it runs inside the MyBase.New argument list, before this
        ' instance exists.
        MyBase.New(p_callBack, New Actions.CALTETIXUser, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings(displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim t As New ControlUtilities.UltraToolbar.ToolHelper("CALTETIX User", displayOption)

        t.BeginNewGroup()
        t.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        AddHistoryStateButtonTool(t)

        t.FinishNewGroup("Show", "Show", False)
        AddMenuReportGroup(t)
        ' This must match the key handled in ManageCustomActions, or the toolbar will not treat
        ' the "General" button as the details view.
        t.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return t
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            ' Any unrecognised tool key, including history and report tools, goes to the base
            ' class handler.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCALTETIXUserDetail()
    End Function


End Class
