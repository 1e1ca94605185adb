' Defines the editing window for collect location records. The constructor builds the ribbon
' toolbar through GetSettings before the designer components are set up, and the base form sends
' tool clicks to ManageCustomActions. A click on the details tool opens the form made by
' CreateDetailsForm through ShowDetails.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars

Public Class FrmCollectLocationMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Both keys below open the details view, so a tool keyed "ViewDetails.ShowItem" reaches the
    ''' same branch as the main button.
    ''' </summary>
    Private Class CustomKeys
        Public Shadows Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New CollectLocation(), GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shared, because it runs inside the MyBase.New call, before the instance exists. The caption
    ''' string is passed on as written.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim returnVal As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Cell Phone", displayOption)
        returnVal.BeginNewGroup()
        returnVal.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(returnVal)
        returnVal.FinishNewGroup("Show", "Show", False)
        AddFileAttachmentsGroup(returnVal, New CollectLocation)
        ' Names the button that holds the details view state; it is the same key that
        ' ManageCustomActions handles.
        returnVal.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return returnVal
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case Else
                ' Unrecognised keys fall through to the base form's handling.
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCollectLocationDetail
    End Function
End Class
