' Sets up the main window for imported file metadata records by handing the base form a new
' SystemMetadataImportFile action and ribbon settings built by GetSettings. GetSettings adds a
' "Show" group holding a large details toggle and a history toggle, then adds the report group. It
' also records the details key on the helper. Tool clicks on either details key open details, and
' all other keys go to the base form. CreateDetailsForm supplies the detail form that the base
' opens.
Option Explicit On

Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.WPF
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.UltraToolbar
Public Class FrmImportedMetadataMain

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Int64, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings must be Shared because it runs inside the MyBase.New argument list, before
        ' this instance exists.
        MyBase.New(p_callBack, New Actions.SystemMetadataImportFile, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class
    Private Shared Function GetSettings(ByVal displayOption As Int64) As ToolHelper
        Dim retval As New ToolHelper("Imported File Metadata", displayOption)

        With retval
            .BeginNewGroup()
            .AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
            AddHistoryStateButtonTool(retval)
            .FinishNewGroup("Show", "Show", False)
            AddMenuReportGroup(retval)
            ' Uses the same key as the toggle added above, so the helper's details state tool is
            ' that button.
            .ViewDetailsStateToolKey = CustomKeys.ViewDetails
        End With
        Return retval
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim key As String = e.Tool.Key
        Select Case key
            ' Both the ribbon button key and its ".ShowItem" variant open details, so either tool
            ' gives the same result.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()
            Case Else
                ' Any other key, including the history and report tools, falls through to the base
                ' form's handling.
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmImportedMetadataDetail()
    End Function

End Class
