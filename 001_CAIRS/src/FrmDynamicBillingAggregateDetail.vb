' Shows one aggregate billing-run record and a grid of its detail rows. The base form loads the
' record through the "BillingRun.SELECT.Aggregate" action, then LoadListDetail builds a new grid
' tree controller and starts an asynchronous detail load. The controller's AfterDataLoaded and
' LoadDataFailed events either bind and re-enable the search box or put the error into the grid.
' Export adds the detail grid after the base form's objects.
Imports Unique.CAIRS.Common.ExportBase


Public Class FrmDynamicBillingAggregateDetail
    Inherits FrmGenericEditDetails

    Public Sub New()

        MyBase.New(String.Empty, String.Empty, "BillingRun.SELECT.Aggregate", String.Empty, Nothing, False)
        Me.InitializeComponent()

        ' Runs after InitializeComponent, which creates amcAggregate, so the base form's
        ' amcDetails refers to this form's aggregate control.
        Me.amcDetails = Me.amcAggregate

    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        ' The detail load is asynchronous, so this returns before the detail rows arrive.
        Me.LoadListDetail(detailRecordGuid)
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

#Region "List Total"
    Private Sub BeforeTotalLoadedForStatusBar(stbTotal As Infragistics.Win.UltraWinStatusBar.UltraStatusBar)
        stbTotal.Text = "Loading total ..."
    End Sub

    Private Sub LoadTotalAmountIntoStatusBar(stbTotal As Infragistics.Win.UltraWinStatusBar.UltraStatusBar,
                                             p_modelState As Unique.Utilities.ModelState,
                                             Optional totalDisplayName As String = "Total Amount")
        If p_modelState.Exception IsNot Nothing Then
            stbTotal.Text = "(Error Loading " & totalDisplayName & ": " & p_modelState.Exception.Message & ")"
        Else
            ' A missing or non-convertible "Total_Amount" becomes 0, which FormatCurrency renders
            ' in the current culture's currency format.
            Dim totalAmount = Unique.Utilities.ConvHelper.TryDecimal(p_modelState.HashTable("Total_Amount"), 0D)
            stbTotal.Text = totalDisplayName & ": " & FormatCurrency(totalAmount)
        End If

    End Sub
#End Region

#Region "Details"
    Private WithEvents m_treeListDetail As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadListDetail(detailRecordGuid As Guid)
        ' Reloading for another record replaces the controller; because the field is WithEvents,
        ' the Handles clauses follow the new instance.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.m_treeListDetail)

        ' Stays disabled until AfterListDetailDataLoaded enables it; the failure handler leaves it
        ' disabled.
        Me.srchListDetail.Enabled = False

        Dim actionSet = New ControlUtilities.Generic.UniqueActionSet("BillingRun.LIST.AggregateDetail", Nothing, Nothing, Nothing, Nothing, "Detail")
        Me.m_treeListDetail = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdListDetail.UltraGrid, actionSet)
        Me.m_treeListDetail.LoadDataAsync(detailRecordGuid)

        Me.BeginLoadTotal(detailRecordGuid)
    End Sub

    Private Sub BeginLoadTotal(detailRecordGuid As Guid)
    End Sub

    Private Sub AfterListDetailTotalLoaded(sender As Object, p_modelState As Unique.Utilities.ModelState)
        Me.LoadTotalAmountIntoStatusBar(Me.stbTotal, p_modelState)
    End Sub

    Private Sub AfterListDetailDataLoaded(sender As Object,
                                    e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeListDetail.AfterDataLoaded

        ' Rebinds the search box to the controller created by the latest load.
        Me.srchListDetail.InitControl(Me.m_treeListDetail, False)

        Me.srchListDetail.Enabled = True

    End Sub

    Private Sub ListDetailLoadDataFailed(sender As Object,
                                         e As ControlUtilities.GridTreeController.UniqueGridTreeController.ErrorEventArgs) Handles m_treeListDetail.LoadDataFailed
        ' Marks the error as handled and shows it in the grid.
        e.Handled = True
        Me.grdListDetail.LoadException = e.Exception
    End Sub
#End Region

    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        ' Added after the base objects, so the detail grid comes last.
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.m_treeListDetail, "Details"))
    End Sub
End Class
