' Provides the main edit form for user activity log conversion tasks. The constructor gives the
' base form a new UserActivityLogConversionTask record, a ribbon built by GetSettings, and the
' caller's callback and delete delegate. The ribbon has a "Show" group with two state buttons.
' ManageCustomActions routes their clicks by tool key to the details view or to the status-history
' sub-form, and passes any other key to the base class. The details form comes from
' CreateDetailsForm, while the status-history form is kept in a field that is handed to
' CreateAndShowSubForm.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase

Public Class FrmActivityLogConversionTaskMain
    Inherits FrmGenericEditMain


#Region "Ctor"

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New UserActivityLogConversionTask, GetSettings(displayOption), deleteFunction)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This is Shared because it runs inside the MyBase.New argument list, and VB does not allow
    ''' instance members to be called there.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper

        Dim result As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("User Activity Log Conversion Task", displayOption)

        result.BeginNewGroup()
        ' These tool keys must equal the CustomKeys constants that ManageCustomActions compares
        ' against, or the click falls through to the base handler.
        result.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        result.AddStateButtonTool(CustomKeys.ViewStatusHistory, "Task Status History", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' This pairs with BeginNewGroup above, so the two buttons added in between form the "Show"
        ' group.
        result.FinishNewGroup("Show", "Show", False)

        Return result


    End Function

#End Region

#Region "Ribbon"


    ''' <summary>
    ''' The key strings are shared by the ribbon setup in GetSettings and the click dispatch in
    ''' ManageCustomActions.
    ''' </summary>
    Private Class CustomKeys


        Public Const ViewDetails = "ViewDetails"
        Public Const ViewStatusHistory = "ViewStatusHistory"

    End Class

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Dim key As String = e.Tool.Key

        Select Case key

            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.ViewStatusHistory
                ShowTaskStatusHistory()
            Case Else
                ' Passing unmatched keys up lets the base form's standard ribbon actions keep
                ' working.
                MyBase.ManageCustomActions(sender, e)

        End Select
    End Sub

#End Region

#Region "General"

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmActivityLogConversionTaskDetail
    End Function

#End Region

#Region "Task Status History"

    ''' <summary>
    ''' The status-history sub-form is kept here between clicks and passed to CreateAndShowSubForm
    ''' each time the button is used.
    ''' </summary>
    Private m_FrmActivityLogConversionTaskStatusHistoryDetail As FrmActivityLogConversionTaskStatusHistoryDetail


    Private Sub ShowTaskStatusHistory()

        CreateAndShowSubForm(Of FrmActivityLogConversionTaskStatusHistoryDetail)(m_FrmActivityLogConversionTaskStatusHistoryDetail)

    End Sub

#End Region

End Class
