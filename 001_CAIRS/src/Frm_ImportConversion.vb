' Holds the designer-declared controls and the form-level state for a form that shows rows in
' three grids, labelled by their names as projected, failed and saved data. Each control field is
' declared WithEvents, so handlers using Handles clauses attach to whatever instance the field
' holds. Two BackgroundWorker fields sit alongside the source, conversion and failed tables,
' lookup hashtables, progress counters and batch settings. Dispose releases the designer component
' container before handing off to the base form.
Imports System.Data.SqlClient
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Core.Business.DataAccess
Imports Unique.CAIRS.Core.DataAccess
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinTree
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.DAO.DTO
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports System.ComponentModel
Imports Unique.CAIRS.ClientFacade.LookupFacade
Imports Unique.CAIRS.Core.Business.ImportData
Imports Unique.CAIRS.ClientFacade.ImportDataFacade

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ImportConversion
    Inherits CAIRS.FrmGenericEditDetails

    'Overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the component container
        ' throws, so the form's own handle and resources are still released.
        Try
            ' The container is touched only on the disposing path, because on a finalizer call
            ' other managed objects may already be finalized. It is Nothing when the designer
            ' placed no non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' MyBase is FrmGenericEditDetails, so its cleanup always runs after this class's own
            ' cleanup.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ugrProjectedData As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ugrFailed As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ugrSavedData As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnFixFailed As System.Windows.Forms.Button
    Friend WithEvents btnConversionInvert As System.Windows.Forms.Button
    Friend WithEvents btnConversionSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnFailedInvert As System.Windows.Forms.Button
    Friend WithEvents btnFailedSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnFailedSelectNone As System.Windows.Forms.Button
    Friend WithEvents btnConversionSelectNone As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnExportFailedToFlatFile As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtBatchLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkInclWarningRows As System.Windows.Forms.CheckBox
    Friend WithEvents chkPopupError As System.Windows.Forms.CheckBox
    Friend WithEvents btnOrganizationTreeView As System.Windows.Forms.Button
    Friend WithEvents chkActivityLog As System.Windows.Forms.CheckBox
    Friend WithEvents btnExportSQL As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog_InsertSQL As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SaveFileDialog_DeleteSQL As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SaveFileDialog_CompareSQL As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnExportUnsavedToFlatFile As System.Windows.Forms.Button
    Friend WithEvents btnExportSavedToFlatFile As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnViewDetailedLookupErrors As Button
    ''' <summary>
    ''' A BackgroundWorker raises ProgressChanged and RunWorkerCompleted on the thread that started
    ''' it when that thread is the UI thread. Code handling those events may then touch the grids
    ''' and status bar directly, while DoWork must not.
    ''' </summary>
    Friend WithEvents bgwBuildConversion As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    ''' <summary>The status line under the grids: progress and the conversion and import results.</summary>
    Friend WithEvents stbFormStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPauseResume As System.Windows.Forms.Button
    Friend WithEvents btnRebuild As System.Windows.Forms.Button
    Friend WithEvents pnlConversionGridControls As System.Windows.Forms.Panel
    Friend WithEvents pnlFailedControls As System.Windows.Forms.Panel
    Friend WithEvents pnlSavedGridControls As System.Windows.Forms.Panel
    ''' <summary>
    ''' This second worker is separate from bgwBuildConversion, so each keeps its own busy state and
    ''' cancellation flag.
    ''' </summary>
    Friend WithEvents bgwImport As System.ComponentModel.BackgroundWorker


#Region " Member Declarations "


#Region " ImportExternalData Vars "

    ''' <summary>
    ''' These DataTable and DataSet fields start as Nothing. Any code reading them must first check
    ''' that they have been filled.
    ''' </summary>
    Private m_dtAssoc As DataTable

    Private m_dtDefault As DataTable

    Private m_dtDependency As DataTable
    Private m_dtConversion As DataTable
    Private m_dtFailedConversion As DataTable
    Private m_dsDisp As DataSet
    Private m_dsSaved As DataSet
    Private m_dsFailed As DataSet

    Private m_dtSourceData As DataTable
    ''' <summary>
    ''' These three Integer fields start at zero. Dividing by any of them before it is set raises a
    ''' DivideByZeroException.
    ''' </summary>
    Private m_dtSourceDataRowCount As Integer
    Private m_dtSourceDataRowCountOnePercent As Integer
    Private m_dtSourceDataRowCountTenPercent As Integer

    Private m_dsOrganizationTree As DataSet

    ''' <summary>
    ''' Plain Hashtables take Object keys and values, so every lookup result must be cast back to
    ''' its real type. A missing key returns Nothing rather than throwing.
    ''' </summary>
    Private m_hstDependency As Hashtable
    Private m_hstReverseLookupDDLView As Hashtable
    Private m_hstDDLView As Hashtable
    Private m_hstDependencyLookupRetrieveAllFlag As Hashtable
    Private m_hstDependencyViewColumnNames As Hashtable

    ''' <summary>
    ''' A string constant whose text is unlikely to appear in ordinary data, so it can be told apart
    ''' from real values.
    ''' </summary>
    Private Const STATUS_ERROR_FLAG As String = "___STATUS_ERROR_FLAG___"

    ''' <summary>
    ''' Keys built with this separator match only if every writer and reader joins the parts with
    ''' this same constant in the same order.
    ''' </summary>
    Private Const HASHTABLE_KEY_SEPERATOR As String = "/?/"

    Private m_ImportLogMainGUID As Guid

#End Region

#Region " ImportExternalData Constants "

    ''' <summary>
    ''' Fixed string names, kept here so that every use of these keys shares one spelling.
    ''' </summary>
    Private Const DEPENDENCY_LOOKUP_DATATABLE As String = "DEPENDENCY_LOOKUP_DATATABLE"
    Private Const DEPENDENCY_LOOKUP_DATAVIEW As String = "DEPENDENCY_LOOKUP_DATAVIEW"
    Private Const DEPENDENCY_LOOKUP_HITCOUNT As String = "DEPENDENCY_LOOKUP_HITCOUNT"

    ''' <summary>
    ''' The Cache key used to store the data row tracking information
    ''' </summary>
    ''' <remarks></remarks>
    Private Const CAIRS_DOTNET_IMPORT_EXTERNAL_DATA_ROW_TRACKER As String = "__CAIRS_DOTNET_IMPORT_EXTERNAL_DATA_ROW_TRACKER__"

    ''' <summary>
    ''' Holds the batch limit
    ''' </summary>
    Private m_Batch_Import_Limit As Integer


#End Region

#Region " ImportExternalData Grid Constants "

    ''' <summary>
    ''' Starts as Nothing, unlike the constant column keys below. It must be assigned before being
    ''' used as a key.
    ''' </summary>
    Private m_ActionKey As String

    ' The select column key (in all grids)
    Private Const COLUMN_SELECT As String = "Select"

    ' The import status column key (only in the failed grid) 
    Private Const COLUMN_IMPORT_STATUS As String = "ImportStatus"

    ' The dependency column key

    Private Const REC_INDEX As String = "RecIndex"

#End Region

    ''' <summary>
    ''' Starts at zero. Any code that updates it has to keep it in step with the Select column of
    ''' the conversion grid.
    ''' </summary>
    Private m_conversionRowsSelectedCount As Integer

#End Region

    ''' <summary>
    ''' A Date field defaults to Date.MinValue until assigned. A time span measured from it before
    ''' assignment would span centuries.
    ''' </summary>
    Private m_initTime As Date

    ''' <summary>
    ''' Starts at zero. Comparing it with a new progress value lets a handler skip repeated updates
    ''' for the same value.
    ''' </summary>
    Private m_prevProgressIndex As Integer
    Private m_prevGridIndex As Integer
    ''' <summary>
    ''' False until set, so it can mark whether the first progress event has already been handled.
    ''' </summary>
    Private m_progressChangedInit As Boolean

    Private BACBatchModel As ModelState

    ''' <summary>
    ''' These three counts default to zero until set.
    ''' </summary>
    Private m_initConversionCount As Integer
    Private m_initFailCount As Integer
    Private m_initSuccessCount As Integer

    Private dvOrg As DataView

    ''' <summary>
    ''' Starts as Nothing until an instance of ImportExternalData.DetailedLookupErrorHelper is
    ''' created and assigned.
    ''' </summary>
    Private m_DetailedLookupErrorHelper As ImportExternalData.DetailedLookupErrorHelper

End Class
