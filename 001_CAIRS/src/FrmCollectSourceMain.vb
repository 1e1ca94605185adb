' Hosts the collection-source edit screen on the generic edit form. It gives the base class a
' CollectSource action and a ribbon built by GetSettings. Tool clicks reach ManageCustomActions,
' which handles the details view and the raw-file upload and passes every other key to the base
' class. The upload is handed to the detail form that CreateDetailsForm creates and stores in
' m_frmCollectDetail, so that factory must run before an upload click.
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities

Public Class FrmCollectSourceMain
    Inherits CAIRS.FrmGenericEditMain

    ''' <summary>
    ''' Set only in CreateDetailsForm. It keeps the detail form typed as FrmCollectSourceDetail so
    ''' detail-specific members such as ProcessUploadRawFile can be called.
    ''' </summary>
    Private m_frmCollectDetail As CAIRS.FrmCollectSourceDetail

    Public Sub New(p_callBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Actions.CollectSource, GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New arguments, where instance members
    ''' cannot be used yet. It adds three ribbon groups in order: Show, Process, then file
    ''' attachments.
    ''' </summary>
    Private Shared Function GetSettings(displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("Collection Source", displayOption)

        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Active_Calls_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        FrmGenericEditMain.AddHistoryStateButtonTool(helper)
        helper.FinishNewGroup("Show", "Show", False)

        helper.BeginNewGroup()
        helper.AddButtonTool(CustomKeys.ProcessUploadRawFile, CustomKeys.ProcessUploadRawFile, My.Resources.Images.Sync_from_File_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)

        helper.FinishNewGroup("Process", "Process", False)

        FrmGenericEditMain.AddFileAttachmentsGroup(helper, New Actions.CollectSource)

        ' Tells the base form which state button toggles the details view. It must match a key
        ' handled in ManageCustomActions.
        helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return helper
    End Function

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        ''' <summary>
        ''' Evaluates to "ViewDetails.ShowItem", so both keys lead to the same ShowDetails call.
        ''' </summary>
        Public Const ViewDetailsItem As String = ViewDetails & ".ShowItem"
        Public Const ProcessUploadRawFile As String = "Upload Raw File"
        Public Const RollbackCollectedData As String = "Rollback Collected Data"
        Public Const EraseRawData As String = "Erase Raw Data"
        Public Const RollbackAndErase As String = "Rollback and Erase"
    End Class

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)

            Case CustomKeys.ProcessUploadRawFile
                ProcessUploadRawFile()

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub ProcessUploadRawFile()
        m_frmCollectDetail.ProcessUploadRawFile()
    End Sub

    Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
        m_frmCollectDetail = New CAIRS.FrmCollectSourceDetail
        Return m_frmCollectDetail
    End Function
End Class
