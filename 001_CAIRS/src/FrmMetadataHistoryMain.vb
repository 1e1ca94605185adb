Imports Infragistics.Win.UltraWinToolbars
Imports System.Windows.Forms
Imports Unique.CAIRS

Public Class FrmMetadataHistoryMain

#Region "ViewDetails Toolbar Setup" '=====================================================================

    ''' <summary>
    ''' These keys are the tool keys the ribbon raises. They must match those passed to the
    ''' ToolHelper and those tested in ManageCustomActions.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails = "ViewDetails"
        Public Const ViewDetailsItem = "ViewDetails.ShowItem"
    End Class

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Int64, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' Arguments to MyBase.New cannot refer to instance members, so the toolbar settings come
        ' from a Shared function.
        MyBase.New(p_callBack, New Common.Actions.SystemMetadataHistory, GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The Toolbar for the Form
    ''' </summary>
    ''' <returns>The toolhelper to be used to create the toolbar</returns>
    ''' <remarks></remarks>
    Private Shared Function GetSettings(ByVal displayOption As Int64) As ControlUtilities.UltraToolbar.ToolHelper
        Dim ts As New ControlUtilities.UltraToolbar.ToolHelper("Metadata History", displayOption)

        ' General
        ts.BeginNewGroup()
        ts.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(ts)
        ts.FinishNewGroup("Show", "Show", False)

        ' Reports
        AddMenuReportGroup(ts)

        ' This must be the same key as the state button added in the General group, so the base
        ' form knows which tool shows the details view.
        ts.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return ts
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)

        ' This is where the Toollbar and Menu calls the methods
        Select Case e.Tool.Key

            ' Both the ribbon button and the ShowItem entry open the same details view.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()

            ' History and report tools are not handled here, so they go to the base form.
            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select
    End Sub

#End Region

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmMetadataHistoryDetail
    End Function

End Class
