''' <summary>
''' Edits match source records on top of the generic edit form. The constructor hands the base a
''' toolbar built by GetSettings, with one Show button, six Match Options buttons and the shared
''' attachments group. The base then calls CreateDetailsForm, which keeps the detail form in
''' m_frmMatchDetail. ManageCustomActions routes toolbar clicks by key to that detail form's export
''' and clear routines, so a Match Options button works only after the details form exists. Any key
''' without a case here, including Select Raw Data, goes to the base handler.
''' </summary>
Public Class FrmMatchSourceMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Detail form from CreateDetailsForm; it stays Nothing until the base asks for the details
    ''' form.
    ''' </summary>
    Private m_frmMatchDetail As FrmMatchSourceDetail

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared because it runs inside the MyBase.New argument list, before any
        ' instance member can be used.
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.MatchSource, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Each key is used both when a tool is registered and in the Select Case that dispatches it,
    ''' so both places must use the same string.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        ''' <summary>
        ''' ManageCustomActions handles this key the same way as ViewDetails.
        ''' </summary>
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"

        Public Const MatchOptionSelectData As String = "MatchOptionSelectData"
        Public Const MatchOptionExportJSON As String = "MatchOptionExportJSON"
        Public Const MatchOptionClearProcessedData As String = "MatchOptionClearProcessedData"
        Public Const MatchOptionClearUnmatchedData As String = "MatchOptionClearUnmatchedData"
        Public Const MatchOptionClearErrorData As String = "MatchOptionClearErrorData"
        Public Const MatchOptionClearAllData As String = "MatchOptionClearAllData"

    End Class
    Private Shared Function GetSettings(displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim retval As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Match Source", displayOption)


        retVal.BeginNewGroup()
        ' A state button, so it toggles on and off rather than firing once.
        retVal.AddStateButtonTool(CustomKeys.ViewDetails,
                                  "General",
                                  My.Resources.Images.ACD_32,
                                  Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large,
                                  Nothing,
                                  "StaySelected",
                                  False)

        retVal.FinishNewGroup("Show", "Show", False)

        retVal.BeginNewGroup()
        ' This key has no case in ManageCustomActions, so clicks go to MyBase.ManageCustomActions.
        retVal.AddButtonTool(CustomKeys.MatchOptionSelectData, "Select Raw Data", My.Resources.Images.Switch_Files_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        retVal.AddButtonTool(CustomKeys.MatchOptionExportJSON, "Export", My.Resources.Images.Export_Core_Data_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        retVal.AddButtonTool(CustomKeys.MatchOptionClearAllData, "Clear All Matched Data", My.Resources.Images.AutoFill_Clear_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        retVal.AddButtonTool(CustomKeys.MatchOptionClearProcessedData, "Clear Processed", My.Resources.Images.AutoFill_Clear_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        retVal.AddButtonTool(CustomKeys.MatchOptionClearUnmatchedData, "Clear Unmatched", My.Resources.Images.AutoFill_Clear_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        retVal.AddButtonTool(CustomKeys.MatchOptionClearErrorData, "Clear Error Data", My.Resources.Images.AutoFill_Clear_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        retVal.FinishNewGroup("Match Options", "Match Options", False)

        ' Adds the common file attachments group, keyed to the MatchSource action.
        FrmGenericEditMain.AddFileAttachmentsGroup(retVal, New Unique.CAIRS.Common.Actions.MatchSource)

        Return retVal
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' The keys are the CustomKeys constants that GetSettings registered.
        Select Case e.Tool.Key

            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)

            Case CustomKeys.MatchOptionExportJSON
                ' m_frmMatchDetail is set only in CreateDetailsForm, so these cases need the
                ' details form to exist first.
                m_frmMatchDetail.ExportJSON()

            Case CustomKeys.MatchOptionClearAllData
                m_frmMatchDetail.ClearAllData()

            Case CustomKeys.MatchOptionClearProcessedData
                m_frmMatchDetail.ClearProcessedData()

            Case CustomKeys.MatchOptionClearUnmatchedData
                m_frmMatchDetail.ClearUnmatchedData()

            Case CustomKeys.MatchOptionClearErrorData
                m_frmMatchDetail.ClearErrorData()

            ' Standard tools and any unhandled custom key, such as MatchOptionSelectData, go to
            ' the base.
            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select

    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Stores the reference so later toolbar actions reach this same instance.
        m_frmMatchDetail = New FrmMatchSourceDetail
        Return m_frmMatchDetail
    End Function

End Class
