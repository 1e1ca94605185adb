' Builds the ribbon-driven editing window for bulk import project records. The shared GetSettings
' assembles the toolbar groups and hands them to the base constructor. Tool clicks come back
' through ManageCustomActions, which routes them by key to one of three places: the details form
' made in CreateDetailsForm, the cached related orders list, or a new work order window.
' m_frmSetDetail is assigned only in CreateDetailsForm, so the sync, import and build actions
' depend on the base class having created the details form first.
Imports System.Drawing
Imports System.Windows.Forms
Imports CAIRS.ControlUtilities
Imports Unique.Cairs

Public Class FrmBulkImportProjectMain

    ''' <summary>
    ''' Keys used both to register the ribbon tools and to match clicks in ManageCustomActions. The
    ''' build keys and the group key are also passed as captions, so changing one of those values
    ''' changes visible text as well.
    ''' </summary>
    Public Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        ''' <summary>
        ''' Routed to the same ShowDetails call as ViewDetails.
        ''' </summary>
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"

        Public Const RelatedTandO As String = "RelatedTandO"
        Public Const OpenNewWorkOrder As String = "OpenNewWorkOrder"
        Public Const OpenNewTroubleOrder As String = "OpenNewTroubleOrder"

        Public Const ImportFromFile As String = "Import From File"
        Public Const BuildRecords As String = "Build Records"
        Public Const BuildRecordsRetryFailed As String = "Build Records and Retry Failed"
        Public Const ImportDataGroup As String = "Import Data"
    End Class

    ''' <summary>
    ''' The action object and the finished toolbar settings go to the base constructor before
    ''' InitializeComponent runs. When no delete delegate is given, Nothing is passed on.
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.BulkImportProject(), FrmBulkImportProjectMain.GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As UltraToolbar.ToolHelper
        Dim Helper As UltraToolbar.ToolHelper = New UltraToolbar.ToolHelper("Bulk Import Project", displayOption)

        Helper.BeginNewGroup()
        Helper.AddStateButtonTool(CustomKeys.ViewDetails, "General",
                                  My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large,
                                  Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(Helper)
        ' The main segment raises RelatedTandO, and the two menu items added below raise the work
        ' order and trouble ticket keys.
        Dim RelatedTandOPopupMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = Helper.AddPopupMenuTool(
            CustomKeys.RelatedTandO, "Orders and Troubles", My.Resources.Images.Order_32,
            Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing,
            Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        Helper.AddToolToPopupMenu(RelatedTandOPopupMenu, CustomKeys.OpenNewWorkOrder, "Open New Work Order", Nothing, Nothing)
        Helper.AddToolToPopupMenu(RelatedTandOPopupMenu, CustomKeys.OpenNewTroubleOrder, "Open New Trouble Ticket", Nothing, Nothing)
        Helper.FinishNewGroup("Show", "Show", False)

        Helper.BeginNewGroup()
        Helper.AddButtonTool(CustomKeys.ImportFromFile, "Import from File", My.Resources.Images.Import_External_Data_32,
                             Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        Helper.AddButtonTool(CustomKeys.BuildRecords, CustomKeys.BuildRecords,
                             My.Resources.Images.SetManagmentConvert32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        Helper.AddButtonTool(CustomKeys.BuildRecordsRetryFailed, CustomKeys.BuildRecordsRetryFailed,
                             My.Resources.Images.SetManagmentConvert32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        Helper.FinishNewGroup(CustomKeys.ImportDataGroup, CustomKeys.ImportDataGroup, False)

        ' ManageCustomActions matches sync clicks by the literal keys "Sync" and "Cancel Sync"
        ' rather than through CustomKeys.
        StandardSyncHelper.AddSyncActionsToRibbon(Helper, False)
        Helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return Helper
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Any key not listed here falls through to the base handler, so tools defined by the base
        ' still work.
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                Me.ShowDetails(True)
            Case CustomKeys.RelatedTandO
                Me.ShowRelatedTandO()
            Case CustomKeys.OpenNewTroubleOrder
                ' Trouble tickets reuse the work order window; True selects trouble mode.
                Me.OpenNewWorkOrder(True)
            Case CustomKeys.OpenNewWorkOrder
                Me.OpenNewWorkOrder(False)
            Case "Sync"
                Me.m_frmSetDetail.SyncNow()
            Case "Cancel Sync"
                Me.m_frmSetDetail.SyncCancel()
            Case CustomKeys.ImportFromFile
                Me.m_frmSetDetail.ImportDataFromFile()
            Case CustomKeys.BuildRecords
                Me.m_frmSetDetail.BuildRecords(False)
            Case CustomKeys.BuildRecordsRetryFailed
                Me.m_frmSetDetail.BuildRecords(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' The list is built once per record and reused. If LoadData fails it is disposed and cleared, so the next
    ''' click tries again instead of showing an empty window.
    ''' </summary>
    Private Sub ShowRelatedTandO()
        ' Object.Equals copes with Nothing on either side, so a record with no GUID value compares
        ' without throwing.
        If Me.m_ListRelatedOrders IsNot Nothing AndAlso Not Object.Equals(Me.m_ListRelatedOrdersGuid, Me.m_frmDetails.GuidFieldValue) Then
            Me.m_ListRelatedOrders.Dispose()
            Me.m_ListRelatedOrders = Nothing
        End If

        If Me.m_ListRelatedOrders Is Nothing Then
            ' The GUID is stored before loading so the next call can tell whether the shown record
            ' has changed.
            Me.m_ListRelatedOrdersGuid = Me.m_frmDetails.GuidFieldValue
            Me.m_ListRelatedOrders = New frmListRelatedOrdersAndTroubles(Me.m_frmDetails.GuidFieldValue)
            Me.m_ListRelatedOrders.MdiParent = Me

            If Me.m_ListRelatedOrders.LoadData(Me.m_frmDetails.GuidFieldValue) = False Then
                Me.m_ListRelatedOrders.Dispose()
                Me.m_ListRelatedOrders = Nothing
                Exit Sub
            End If
        End If

        ShowSubForm(Me.m_ListRelatedOrders)
    End Sub

    Private Sub OpenNewWorkOrder(ByVal isTrouble As Boolean)
        Dim ms As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("BulkImportProject.LIST.ListForNewWorkOrder")
        ' The request is passed through WinController, and the code then expects a DataSet with at
        ' least one table under the "DataSet" key; no check is made before Tables(0) is read.
        ms.HashTable("GUID") = m_detailRecordGUID

        WinController.TransferControl(ms)

        Dim ds As DataSet = ms.HashTable("DataSet")
        Dim dt As DataTable = ds.Tables(0)
        Dim BuildWo As FrmParent_WorkOrderMain.BuildWoFromOutside

        ' With no rows, the user chooses between a blank order (BuildWo left as Nothing) and
        ' cancelling. For example, isTrouble True gives the caption "Trouble Ticket" in both
        ' places.
        If dt.Rows.Count < 1 Then
            Dim TroubleOrOrder As String
            If isTrouble Then
                TroubleOrOrder = "Trouble Ticket"
            Else
                TroubleOrOrder = "Work Order"
            End If
            If MessageBox.Show(String.Format("Data from this record is unable to be tranferred to a {0}. Would you still like to open a blank {1}?", TroubleOrOrder, TroubleOrOrder), TroubleOrOrder, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                BuildWo = Nothing
            Else
                Exit Sub
            End If
        Else
            'set callback to wo1.FormCallBack
            BuildWo = New FrmParent_WorkOrderMain.BuildWoFromOutside(dt, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Bulk_Import_Project)
            BuildWo.recGuid = m_detailRecordGUID
        End If

        ' The window is created with no callback and shown with Guid.Empty.
        Dim frm As FrmParent_WorkOrderMain = New FrmParent_WorkOrderMain(Nothing, isTrouble, BuildWo)
        frm.ShowForm(Guid.Empty)
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' A typed reference is kept so ManageCustomActions can call the detail form's sync, import
        ' and build methods.
        Me.m_frmSetDetail = New FrmBulkImportProjectDetail()
        Return Me.m_frmSetDetail
    End Function

#Region "Menu Items"
    Private WithEvents m_ListRelatedOrders As frmListRelatedOrdersAndTroubles
    ''' <summary>
    ''' The record GUID the cached list was built for. It is held as Object to match GuidFieldValue
    ''' in the Object.Equals check.
    ''' </summary>
    Private m_ListRelatedOrdersGuid As Object

#End Region

#Region "Form Variables"

    Private m_frmSetDetail As FrmBulkImportProjectDetail
#End Region

End Class
