' Edits one billing report configuration: a main record bound to amcConfig, plus two grid trees,
' one for header rows and one for body sections, each with its own tree controller and drag-sort
' helper. After the base class loads the record, both trees are rebuilt and loaded asynchronously,
' keyed by the record GUID and the account type. Saving runs the base save first, then the header
' tree, then the body tree, each only when it has changes. Cell edits in either grid start a
' background PDF preview, and the active row drives a shared text box, a font dialog and up/down
' moves that swap Position values.
Option Strict On
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports System.Collections
Imports Infragistics.Win.UltraWinGrid
Imports Unique
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.WPF
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinEditors
Imports System.ComponentModel

''' <summary>
''' Both trees share one FontDialog, one text box and one preview worker, so each helper takes the
''' grid and a schema object to resolve field names for whichever tree called it.
''' </summary>
Public Class FrmBillingReportCustomSetupDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Used by the text box when the active row has no complete stored font.
    ''' </summary>
    Private m_defaultFont As Drawing.Font
    ''' <summary>
    ''' Set once in the constructor and sent to both tree loads as the account-type key.
    ''' </summary>
    Private m_accountType As BillingAccount.Account_Type

#Region "Enclosing Shared Classes"

#Region "constructor"

    Public Sub New(ByVal p_accountType As BillingAccount.Account_Type)

        ' The base form is given a new BillingReportConfiguration action for the main record, and
        ' the trees get their own actions later in LoadTreeHeader and LoadTreeSection.
        MyBase.New(New Unique.CAIRS.Common.Actions.BillingReportConfiguration, Nothing, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' amcConfig exists only after InitializeComponent, so this assignment must follow that
        ' call.
        amcDetails = amcConfig

        m_accountType = p_accountType
        ' Assigning the inner grids hooks up the m_ugrdHeader and m_ugrdBody handlers below, which
        ' rely on Handles; before this line none of them fire.
        m_ugrdHeader = grdHeader.uGrid
        m_ugrdBody = grdBody.uGrid

        m_defaultFont = New Drawing.Font("Segoe UI", 7.5)

    End Sub

#End Region

#Region "Properties"

    Private ReadOnly Property AccountType() As BillingAccount.Account_Type
        Get
            Return m_accountType
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Rebuilt on every load; WithEvents ties AfterCellDataUpdated, AfterRowAdded and
    ''' AfterDataLoaded to the handlers below.
    ''' </summary>
    Private WithEvents m_treeHeader As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_dragHeader As ControlUtilities.DragDropSortedTreeRowHelper

    Private WithEvents m_treeSection As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_dragSection As ControlUtilities.DragDropSortedTreeRowHelper

#End Region

#Region "Data Loading"

#Region "Loading Parent"

    ''' <summary>
    ''' Both trees are rebuilt after the main record loads, because their keys need the loaded
    ''' GuidFieldValue.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        Me.LoadTreeHeader()
        Me.LoadTreeSection()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function

#End Region

#Region "Load Tree"

    ''' <summary>
    ''' Both trees are filtered by the same two keys: the current record's GUID, and the account
    ''' type passed as a byte under the dropdown manager's account-type key name.
    ''' </summary>
    Private Function LoadTree__GetChildTreeModelKeys() As List(Of Unique.Utilities.UniqueModelStateItem)

        Dim lstModelStateItemTree As New List(Of Unique.Utilities.UniqueModelStateItem)

        lstModelStateItemTree.Add(New Unique.Utilities.UniqueModelStateItem("GUID", Me.GuidFieldValue, DbType.Guid, False))
        lstModelStateItemTree.Add(New Unique.Utilities.UniqueModelStateItem(Schema.BillingCyclePlan.DropdownManagerBillCyclePlanByAccountType.ModelKeyAccountType, AccountType, DbType.Byte, False))

        Return lstModelStateItemTree

    End Function

#Region "Load Header"

    Private Sub LoadTreeHeader()

        ' Every reload first passes the earlier controller and drag helper to
        ' DisposeExistingObject, then creates replacements, so the handlers bound through
        ' WithEvents follow the new controller.
        Utilities.ObjectHelper.DisposeExistingObject(m_treeHeader)
        Utilities.ObjectHelper.DisposeExistingObject(m_dragHeader)

        m_treeHeader = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdHeader.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BillingReportConfigurationHeader, "Report Header Rows"))

        ' The drag helper must be created before loading, because TreeManageAfterRowAdded uses it
        ' to set the sort order of any row added afterwards.
        m_dragHeader = CreateDragManager(m_treeHeader, New Schema.BillingReportConfigurationHeaderRow())

        Me.LoadTree__ConfigureAndLoad(m_treeHeader)

    End Sub

#End Region

#Region "Load Section"

    Private Sub LoadTreeSection()

        ' Same steps as LoadTreeHeader, but for the body grid and the section schema.
        Utilities.ObjectHelper.DisposeExistingObject(m_treeSection)
        Utilities.ObjectHelper.DisposeExistingObject(m_dragSection)

        m_treeSection = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdBody.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BillingReportConfigurationSection, "Report Header Section"))

        m_dragSection = CreateDragManager(m_treeSection, New Schema.BillingReportConfigurationSection())

        Me.LoadTree__ConfigureAndLoad(m_treeSection)

    End Sub

#End Region

    ''' <summary>
    ''' The schema object supplies only field names here: GUID becomes the key field and Position
    ''' becomes the sort-order field used when rows are dragged.
    ''' </summary>
    Private Function CreateDragManager(ByVal treeData As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal schBase As BaseReportConfigurationSection) As ControlUtilities.DragDropSortedTreeRowHelper

        Dim ddNew As New ControlUtilities.DragDropSortedTreeRowHelper.NewEventArgs

        ddNew.TreeData = treeData
        ddNew.FnKeyField = schBase.FnBase(BaseReportConfigurationSection.BaseFields.GUID, False)
        ddNew.FnSortOrder = schBase.FnBase(BaseReportConfigurationSection.BaseFields.Position, False)

        Return New ControlUtilities.DragDropSortedTreeRowHelper(ddNew)

    End Function

    Private Sub LoadTree__ConfigureAndLoad(ByVal treeData As ControlUtilities.GridTreeController.UniqueGridTreeController)

        ' All rows are loaded at once, and grid sorting is turned off because row order is kept in
        ' the Position field by the drag helper and MoveElement. The AfterDataLoaded handlers
        ' further down call DoPDFPreview.
        treeData.UseLoadOnDemand = False
        treeData.PrimaryBand.AllowAddNewOption = AllowAddNew.TemplateOnTopWithTabRepeat
        treeData.AllowSort = False
        treeData.LoadDataAsync(Me.LoadTree__GetChildTreeModelKeys)

    End Sub

#End Region

#End Region

#Region "Saving Details"

    ''' <summary>
    ''' Header is saved before body; if the header save fails, the body is not saved and the base
    ''' AfterSave step is skipped.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        If SaveTreeController(m_treeHeader) = False Then Return False

        If SaveTreeController(m_treeSection) = False Then Return False

        Return MyBase.SaveDetails_AfterSave()

    End Function

#Region "Saving Tree"

    ''' <summary>
    ''' A tree with no changes, or one not yet loaded, counts as a success without calling SaveData,
    ''' so saving before an async load finishes does not fail.
    ''' </summary>
    Private Function SaveTreeController(ByVal treeData As ControlUtilities.GridTreeController.UniqueGridTreeController) As Boolean

        If Me.TreeHasChanges(treeData) Then
            Return treeData.SaveData()
        Else
            Return True
        End If

    End Function

    Private Function TreeHasChanges(ByVal treeData As ControlUtilities.GridTreeController.UniqueGridTreeController) As Boolean

        ' Null or uninitialized controllers report no changes, which keeps HasChanges and saving
        ' usable during the first load.
        Return treeData IsNot Nothing AndAlso treeData.IsDataInitialized AndAlso treeData.HasChanges

    End Function

#End Region

#End Region

#Region "Changes and Updates"

#Region "Has Changes"

    ''' <summary>
    ''' The form counts as changed if the main record or either tree has pending edits, checked in
    ''' that order.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then
                Return True
            ElseIf Me.TreeHasChanges(m_treeHeader) Then
                Return True
            ElseIf Me.TreeHasChanges(m_treeSection) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

#Region "Tree Postback From Database"

    Private Sub m_treeHeader_AfterCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeHeader.AfterCellDataUpdated

        ManageCellDataUpdate(m_treeHeader.GetRowManager(e.Row), e.Column.Key)

    End Sub

    Private Sub m_treeSection_AfterCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeSection.AfterCellDataUpdated

        ManageCellDataUpdate(m_treeSection.GetRowManager(e.Row), e.Column.Key)

    End Sub

    ''' <summary>
    ''' Fills in ELEMENT_TYPE only on a row that has none yet. Example: a new row whose first edited
    ''' column is Element_Data_Field becomes Data_Field_Value, and one whose first edit is Text
    ''' becomes Text_Only.
    ''' </summary>
    Private Sub ManageCellDataUpdate(ByVal myRowManager As ControlUtilities.GridTreeController.UniqueRowManager, ByVal columnUpdatedKey As String)

        Dim fnElementType As String = Schema.BaseReportConfigurationSection.BaseFields.ELEMENT_TYPE.ToString

        ' After the type has been set once, later edits to either column leave the row alone.
        If myRowManager(fnElementType) Is DBNull.Value Then

            Select Case columnUpdatedKey
                Case Schema.BaseReportConfigurationSection.BaseFields.Element_Data_Field.ToString
                    myRowManager.UpdateFieldIfFound(fnElementType, Unique.DTO.Table.BaseReportConfigurationSection.CommonReportElementType.Data_Field_Value)
                Case Schema.BaseReportConfigurationSection.BaseFields.Text.ToString
                    myRowManager.UpdateFieldIfFound(fnElementType, Unique.DTO.Table.BaseReportConfigurationSection.CommonReportElementType.Text_Only)
                Case Else
                    ' Edits to any other column neither set a type nor finalize the add.
                    Exit Sub
            End Select

            ' Runs only after a type was just set, so the new row is finalized along with its
            ' element type.
            myRowManager.FinalizeAdd(True)

        End If

    End Sub

    Private Sub m_treeHeader_AfterRowAdded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeHeader.AfterRowAdded

        Me.TreeManageAfterRowAdded(New Schema.BillingReportConfigurationHeaderRow, m_treeHeader, e, m_dragHeader)

    End Sub
    Private Sub m_treeSection_AfterRowAdded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeSection.AfterRowAdded

        Me.TreeManageAfterRowAdded(New Schema.BillingReportConfigurationSection, m_treeSection, e, m_dragSection)

    End Sub

    ''' <summary>
    ''' Each new row gets the current record's GUID in ReportConfigurationGUID, then the drag helper
    ''' gives it a sort-order value.
    ''' </summary>
    Private Sub TreeManageAfterRowAdded(ByVal schBase As BaseReportConfigurationSection, ByVal treeData As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs, ByVal dragManager As ControlUtilities.DragDropSortedTreeRowHelper)

        e.rowManagerForNewRow.UpdateFieldIfFound(schBase.FnBase(BaseReportConfigurationSection.BaseFields.ReportConfigurationGUID, False), Me.GuidFieldValue)

        dragManager.SetSortOrderFieldForNewRow(e.rowManagerForNewRow)

    End Sub

    ''' <summary>
    ''' Returns one more than the largest Position in the tree's table, and never less than 1.
    ''' Example: positions 1, 4 and an unreadable value (read as 0) give 5; an empty table gives 1.
    ''' </summary>
    Private Function GetNextPosition(ByVal treeData As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal schBase As BaseReportConfigurationSection) As Short

        Dim position As Short = 1
        Dim pdtData As DataTable = treeData.PrimaryBand.PrimaryDataTable
        Dim index As Integer = pdtData.Columns(schBase.FnBase(BaseReportConfigurationSection.BaseFields.Position, False)).Ordinal

        For Each row As DataRow In pdtData.Rows
            position = Math.Max(position, CShort(Utilities.ConvHelper.TryShort(row(index), 0) + 1))
        Next

        Return position

    End Function

#End Region

#End Region

#Region "Change Font"
    ''' <summary>
    ''' Both public font entry points share ChangeFont and differ only in grid and schema.
    ''' </summary>
    Public Sub ChangeFontBody()
        Me.ChangeFont(Me.m_ugrdBody, New Schema.BillingReportConfigurationSection)
    End Sub

    Public Sub ChangeFontHeader()
        Me.ChangeFont(Me.m_ugrdHeader, New Schema.BillingReportConfigurationHeaderRow)
    End Sub

    ''' <summary>
    ''' Needs an active row; otherwise an information message is shown and nothing changes.
    ''' </summary>
    Private Sub ChangeFont(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal schBaseBillingReportConfigurationSection As BaseReportConfigurationSection)

        ' change Font

        Dim fnFontName As String = schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Font_Name, False)
        Dim fnFontSize As String = schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Font_Size, False)
        Dim fnFontStyle As String = schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Font_Style, False)

        Dim uRow As UltraWinGrid.UltraGridRow = uGrid.ActiveRow

        If uRow Is Nothing Then

            DisplayMessage.ShowMessage(Me, "Highlight a row to change the font.", "Row not selected", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)

        Else

            Dim myFont As System.Drawing.Font = Me.GetCurrentFont(uRow, fnFontName, fnFontSize, fnFontStyle)

            ' The dialog starts at the row's stored font only when all three font cells are
            ' filled; otherwise it keeps whatever font it last had.
            If myFont IsNot Nothing Then FontDialog1.Font = myFont

            If FontDialog1.ShowDialog() = DialogResult.OK Then

                With FontDialog1.Font
                    Dim newFont As New System.Drawing.Font(.Name, .Size, .Style)

                    ' Name, size and style go into three separate cells; the style is stored as
                    ' the FontStyle value.
                    uRow.Cells(fnFontName).Value = .Name
                    uRow.Cells(fnFontSize).Value = .Size
                    uRow.Cells(fnFontStyle).Value = .Style

                End With

            End If

            ' Runs whether the dialog was confirmed or cancelled, so the text box picks up the
            ' row's current font either way.
            DoRowProcessDisplay(uRow, schBaseBillingReportConfigurationSection)

        End If

    End Sub

    ''' <summary>
    ''' Builds a font only when name, size and style are all non-null; the style cell holds an
    ''' integer cast to FontStyle. Example: "Arial", 10 and 3 give Arial 10pt Bold Italic. Any null
    ''' cell returns Nothing.
    ''' </summary>
    Private Function GetCurrentFont(ByVal uRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal fnFontName As String, ByVal fnFontSize As String, ByVal fnFontStyle As String) As System.Drawing.Font

        Dim returnFont As System.Drawing.Font = Nothing

        If uRow.Cells(fnFontName).Value IsNot DBNull.Value AndAlso uRow.Cells(fnFontSize).Value IsNot DBNull.Value AndAlso uRow.Cells(fnFontStyle).Value IsNot DBNull.Value Then
            returnFont = New System.Drawing.Font(uRow.Cells(fnFontName).Value.ToString(), CSng(uRow.Cells(fnFontSize).Value), CType(CInt(uRow.Cells(fnFontStyle).Value), System.Drawing.FontStyle))
        End If

        Return returnFont

    End Function

    ''' <summary>
    ''' Same as the overload above, with field names resolved from the schema object.
    ''' </summary>
    Private Function GetCurrentFont(ByVal uRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schBaseBillingReportConfigurationSection As BaseReportConfigurationSection) As System.Drawing.Font

        Return GetCurrentFont(uRow, schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Font_Name, False), schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Font_Size, False), schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Font_Style, False))

    End Function
#End Region

#Region "Move Up/Down"
    ''' <summary>
    ''' The four move entry points pass an offset of -1 for up and 1 for down, together with the
    ''' grid and schema to act on.
    ''' </summary>
    Public Sub MoveUpHeader()
        Me.MoveElement(Me.m_ugrdHeader, -1, New Schema.BillingReportConfigurationHeaderRow)
    End Sub

    Public Sub MoveDownHeader()
        Me.MoveElement(Me.m_ugrdHeader, 1, New Schema.BillingReportConfigurationHeaderRow)
    End Sub

    Public Sub MoveUpBody()
        Me.MoveElement(Me.m_ugrdBody, -1, New Schema.BillingReportConfigurationSection)
    End Sub

    Public Sub MoveDownBody()
        Me.MoveElement(Me.m_ugrdBody, 1, New Schema.BillingReportConfigurationSection)
    End Sub

    ''' <summary>
    ''' The add-row template cannot be moved. Example: with active row at index 2, up targets index
    ''' 1; at index 0, up targets -1, which is out of range, so nothing happens.
    ''' </summary>
    Private Sub MoveElement(ByVal uGrd As UltraGrid, ByVal moveOffset As Integer, ByVal schBaseBillingReportConfigurationSection As BaseReportConfigurationSection)

        Dim oldRow As UltraGridRow = uGrd.ActiveRow

        If oldRow Is Nothing OrElse oldRow.IsAddRow Then

            DisplayMessage.ShowMessage(Me, "Highlight a row in the list before moving it.", "Record not selected", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)

        Else

            Dim newRowIndex As Integer = oldRow.Index + moveOffset

            If newRowIndex >= 0 AndAlso newRowIndex < uGrd.Rows.Count Then

                ' Position values are swapped before the grid row is moved, so the stored order
                ' matches what is shown.
                Me.SwapPosition(uGrd.Rows(newRowIndex), oldRow, schBaseBillingReportConfigurationSection)

                uGrd.Rows.Move(oldRow, newRowIndex)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Exchanges only the Position cell values of the two rows. Example: rows at positions 3 and 2
    ''' end up with 2 and 3.
    ''' </summary>
    Private Sub SwapPosition(ByVal oldRow As UltraGridRow, ByVal newRow As UltraGridRow, ByVal schBaseBillingReportConfigurationSection As BaseReportConfigurationSection)

        Dim fnBillingReportConfigurationSectionSortOrder As String = schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Position, False)

        Dim oldValue As Object = newRow.Cells(fnBillingReportConfigurationSectionSortOrder).Value
        newRow.Cells(fnBillingReportConfigurationSectionSortOrder).Value = oldRow.Cells(fnBillingReportConfigurationSectionSortOrder).Value
        oldRow.Cells(fnBillingReportConfigurationSectionSortOrder).Value = oldValue

    End Sub

#End Region

#Region "Reports"

    ''' <summary>
    ''' Perform pdf preview of the report
    ''' </summary>
    ''' <param name="forcePreview">True if preview is not disable</param>
    ''' <remarks></remarks>
    Private WithEvents m_bgUpdatePreview As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set when a preview request arrives while a worker is already running.
    ''' </summary>
    Private m_needAnotherPreview As Boolean
    Private m_disablePreview As Boolean
    ''' <summary>
    ''' False until the first successful preview result has been passed to the viewer.
    ''' </summary>
    Private m_hasPreviewed As Boolean

    ''' <summary>
    ''' forcePreview skips the DisablePreview check but not the other checks: both trees must have
    ''' loaded, and no worker may be running.
    ''' </summary>
    Public Sub DoPDFPreview(Optional ByVal forcePreview As Boolean = False)

        If forcePreview = False Then
            If DisablePreview = True Then Exit Sub
        End If

        ' Both AfterDataLoaded handlers call this method, so the first preview happens once the
        ' second of the two trees finishes loading.
        If m_treeHeader.IsDataInitialized = False Then Exit Sub
        If m_treeSection.IsDataInitialized = False Then Exit Sub

        ' Only one worker runs at a time. A request that arrives meanwhile returns here and only
        ' sets m_needAnotherPreview.
        If m_bgUpdatePreview IsNot Nothing Then
            m_needAnotherPreview = True
            Exit Sub
        End If

        Dim billReportConfig As New Utilities.ModelState("BillingReportConfiguration.LIST.GenerateReportBytes")

        ' The request asks for preview mode for this template GUID, with an empty GUID key, and
        ' carries the unsaved data rather than relying on stored rows.
        billReportConfig.HashTable("GUID") = Guid.Empty
        billReportConfig.HashTable("Report_ReportTemplateGuid") = Me.GuidFieldValue

        billReportConfig.HashTable("Report_PreviewMode") = True

        ' NOTE: preview requires all data
        Dim ds As New DataSet
        billReportConfig.HashTable("DataSet") = ds

        ' Copies of the main, header and body tables are sent, in that order, so the background
        ' thread does not use the tables bound to the grids. ExportToXML builds the same layout.
        ds.Tables.Add(Me.amcConfig.DisplayTable.Copy)
        ds.Tables.Add(m_treeHeader.PrimaryBand.PrimaryDataTable.Copy)
        ds.Tables.Add(m_treeSection.PrimaryBand.PrimaryDataTable.Copy)

        ' The new worker stays in m_bgUpdatePreview until RunWorkerCompleted disposes it and sets
        ' the field to Nothing, which is what lets the next preview start.
        m_bgUpdatePreview = New BackgroundWorker

        m_bgUpdatePreview.RunWorkerAsync(billReportConfig)

    End Sub

    Public Property DisablePreview() As Boolean
        Get
            Return m_disablePreview
        End Get
        Set(ByVal value As Boolean)
            m_disablePreview = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on the worker thread: TransferControl handles the model state, and the same object is
    ''' returned as the result so the completion handler can read the PDF bytes from it.
    ''' </summary>
    Private Sub m_bgUpdatePreview_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_bgUpdatePreview.DoWork

        Dim myModelState As Utilities.ModelState = DirectCast(e.Argument, Utilities.ModelState)

        WinController.TransferControl(myModelState)

        e.Result = myModelState

    End Sub

    Private Sub m_bgUpdatePreview_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_bgUpdatePreview.RunWorkerCompleted

        ' The form may have closed while the worker ran, so no viewer calls are made once it is
        ' disposed.
        If Me.IsDisposed Then Exit Sub

        Try

            If e.Error IsNot Nothing Then
                PdfViewerControl1.ShowExceptionInBrowser(e.Error)
            Else

                Dim myModelState As Utilities.ModelState = DirectCast(e.Result, Utilities.ModelState)

                ' The generated PDF is read from the BillExecution_PDFBytes entry of the returned
                ' model state.
                Dim byteArr() As Byte = DirectCast(myModelState.HashTable("BillExecution_PDFBytes"), Byte())

                ' The first result passes 100 to DoUpdate and every later one passes 3000.
                If m_hasPreviewed Then
                    PdfViewerControl1.DoUpdate(byteArr, 3000)
                Else
                    m_hasPreviewed = True
                    PdfViewerControl1.DoUpdate(byteArr, 100)
                End If

            End If

        Catch ex As Exception
            ' Failures while reading the result are shown in the viewer, the same way as errors
            ' raised by the worker.
            PdfViewerControl1.ShowExceptionInBrowser(ex)
        Finally
            ' Runs on success and on failure, so one failed preview does not block later ones.
            m_bgUpdatePreview.Dispose()
            m_bgUpdatePreview = Nothing
        End Try

    End Sub

    Private Sub PdfViewerControl1_OnException(exception As Exception) Handles PdfViewerControl1.OnException
        PdfViewerControl1.ShowExceptionInBrowser(exception)
    End Sub

    ''' <summary>
    ''' Leaving edit mode, activating a row, and the grid getting focus all refresh the text box for
    ''' the active row, for both grids.
    ''' </summary>
    Private Sub m_ugrdBody_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ugrdBody.AfterExitEditMode
        Me.DoRowProcessDisplay(Me.m_ugrdBody.ActiveRow, New Schema.BillingReportConfigurationSection)
    End Sub

    Private Sub m_ugrdBody_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ugrdBody.AfterRowActivate
        Me.DoRowProcessDisplay(Me.m_ugrdBody.ActiveRow, New Schema.BillingReportConfigurationSection)
    End Sub

    Private Sub m_ugrdBody_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ugrdBody.GotFocus
        Me.DoRowProcessDisplay(Me.m_ugrdBody.ActiveRow, New Schema.BillingReportConfigurationSection)
    End Sub

    Private Sub m_ugrdHeader_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ugrdHeader.AfterExitEditMode
        Me.DoRowProcessDisplay(Me.m_ugrdHeader.ActiveRow, New Schema.BillingReportConfigurationHeaderRow)
    End Sub

    Private Sub m_ugrdHeader_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ugrdHeader.AfterRowActivate
        Me.DoRowProcessDisplay(Me.m_ugrdHeader.ActiveRow, New Schema.BillingReportConfigurationHeaderRow)
    End Sub

    Private Sub m_ugrdHeader_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ugrdHeader.GotFocus
        Me.DoRowProcessDisplay(Me.m_ugrdHeader.ActiveRow, New Schema.BillingReportConfigurationHeaderRow)
    End Sub


    ''' <summary>
    ''' Any cell update in either grid asks for a new preview, subject to the checks in
    ''' DoPDFPreview.
    ''' </summary>
    Private Sub m_ugrdHeader_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles m_ugrdHeader.AfterCellUpdate
        Me.DoPDFPreview()
    End Sub

    Private Sub m_ugrdBody_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles m_ugrdBody.AfterCellUpdate
        Me.DoPDFPreview()
    End Sub

#End Region

#Region "TextElement"

    ''' <summary>
    ''' Pairs a grid row with the schema of its tree, so the text box can write back to the correct
    ''' Text field of the correct tree.
    ''' </summary>
    Private Class RowContainer
        Public Sub New(ByVal p_Row As UltraGridRow, ByVal p_Schema As BaseReportConfigurationSection)
            m_Row = p_Row
            m_Schema = p_Schema
        End Sub

        Private m_Row As UltraGridRow
        Public Property Row() As UltraGridRow
            Get
                Return m_Row
            End Get
            Set(ByVal value As UltraGridRow)
                m_Row = value
            End Set
        End Property

        Private m_Schema As BaseReportConfigurationSection
        Public Property Schema() As BaseReportConfigurationSection
            Get
                Return m_Schema
            End Get
            Set(ByVal value As BaseReportConfigurationSection)
                m_Schema = value
            End Set
        End Property
    End Class

    Private m_ActiveTextBoxRowContainer As RowContainer
    ''' <summary>
    ''' A stored row whose Cells collection is empty is treated as no longer usable, so the
    ''' container is cleared before it is returned.
    ''' </summary>
    Private Property ActiveTextBoxRowContainer() As RowContainer
        Get
            If m_ActiveTextBoxRowContainer IsNot Nothing AndAlso m_ActiveTextBoxRowContainer.Row.Cells.Count = 0 Then
                m_ActiveTextBoxRowContainer = Nothing
            End If

            Return m_ActiveTextBoxRowContainer
        End Get
        Set(ByVal value As RowContainer)
            m_ActiveTextBoxRowContainer = value
        End Set
    End Property

    ''' <summary>
    ''' Enables the text box and applies the row's font, or m_defaultFont when the row has none.
    ''' </summary>
    Private Sub LoadTextBox(ByVal uRow As UltraGridRow, ByVal schBaseBillingReportConfigurationSection As BaseReportConfigurationSection)

        With Me.utxtTextElement

            .Enabled = True
            Dim currentFont As System.Drawing.Font = GetCurrentFont(uRow, schBaseBillingReportConfigurationSection)


            If currentFont IsNot Nothing Then
                .Font = currentFont
            Else
                .Font = Me.m_defaultFont
            End If

            ' The container is rebound and the text reloaded only when there is no container or
            ' the text box differs from the row's Text cell. The container is set before Text, so
            ' the TextChanged that follows compares against the new row, finds the values equal,
            ' and writes nothing back.
            If Me.ActiveTextBoxRowContainer Is Nothing OrElse .Text <> Convert.ToString(uRow.Cells(schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Text, False)).Value) Then
                ActiveTextBoxRowContainer = New RowContainer(uRow, schBaseBillingReportConfigurationSection)
                .Text = Convert.ToString(uRow.Cells(schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.Text, False)).Value)
            End If

        End With

    End Sub

    ''' <summary>
    ''' The container is cleared before the text is emptied, so the TextChanged raised here does not
    ''' write an empty string into the last row.
    ''' </summary>
    Private Sub InvalidateTextBox()

        With Me.utxtTextElement

            Me.ActiveTextBoxRowContainer = Nothing
            .Text = String.Empty
            .Enabled = False

        End With

    End Sub

    Private Sub utxtTextElement_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles utxtTextElement.LostFocus

    End Sub

    ''' <summary>
    ''' Every keystroke is copied into the Text cell of the bound row, but only when it differs,
    ''' which keeps reloads from LoadTextBox from writing back.
    ''' </summary>
    Private Sub utxtTextElement_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles utxtTextElement.TextChanged

        ' This local variable shadows the property of the same name; both refer to the same
        ' container.
        Dim ActiveTextBoxRowContainer As RowContainer = Me.ActiveTextBoxRowContainer

        If Me.ActiveTextBoxRowContainer IsNot Nothing AndAlso Convert.ToString(ActiveTextBoxRowContainer.Row.Cells(ActiveTextBoxRowContainer.Schema.FnBase(BaseReportConfigurationSection.BaseFields.Text, False)).Value) <> Me.utxtTextElement.Text Then

            ActiveTextBoxRowContainer.Row.Cells(ActiveTextBoxRowContainer.Schema.FnBase(BaseReportConfigurationSection.BaseFields.Text, False)).Value = Me.utxtTextElement.Text

        End If

    End Sub

#End Region

#Region "Display Controller"

    ''' <summary>
    ''' The text box is bound for Text_Only and Data_Field_Value rows and disabled for any other
    ''' type. When there is no row or no type yet, the text box is left unchanged.
    ''' </summary>
    Private Sub DoRowProcessDisplay(ByVal uRow As UltraGridRow, ByVal schBaseBillingReportConfigurationSection As BaseReportConfigurationSection)

        Dim currentType As Nullable(Of Unique.DTO.Table.BaseReportConfigurationSection.CommonReportElementType) = GetElementType(uRow, schBaseBillingReportConfigurationSection)

        If currentType.HasValue Then

            Select Case currentType.Value

                Case Unique.DTO.Table.BaseReportConfigurationSection.CommonReportElementType.Text_Only, Unique.DTO.Table.BaseReportConfigurationSection.CommonReportElementType.Data_Field_Value
                    Me.LoadTextBox(uRow, schBaseBillingReportConfigurationSection)

                Case Else

                    Me.DoDefaultInvalidateControls()

            End Select

        End If

    End Sub

    Private Sub DoDefaultInvalidateControls()

        InvalidateTextBox()

    End Sub

    ''' <summary>
    ''' Returns Nothing for a missing row, a missing ELEMENT_TYPE column, or a DBNull value;
    ''' otherwise the stored short is cast to the element-type enum.
    ''' </summary>
    Private Function GetElementType(ByVal uRow As UltraGridRow, ByVal schBaseBillingReportConfigurationSection As BaseReportConfigurationSection) As Nullable(Of Unique.DTO.Table.BaseReportConfigurationSection.CommonReportElementType)

        Dim fnElementType As String = schBaseBillingReportConfigurationSection.FnBase(BaseReportConfigurationSection.BaseFields.ELEMENT_TYPE, False)
        If uRow IsNot Nothing AndAlso uRow.Cells.Exists(fnElementType) AndAlso uRow.Cells(fnElementType).Value IsNot DBNull.Value Then
            Return CType(CShort(uRow.Cells(fnElementType).Value), Unique.DTO.Table.BaseReportConfigurationSection.CommonReportElementType)
        Else
            Return Nothing
        End If

    End Function

#End Region

#Region "Export"

    ''' <summary>
    ''' Base export objects are added first, then the header tree and then the body tree.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))

        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeHeader, "Header"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeSection, "Body"))

    End Sub

    ''' <summary>
    ''' Loading either tree can start the first preview, once both trees are initialized.
    ''' </summary>
    Private Sub m_treeHeader_DataLoaded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeHeader.AfterDataLoaded
        DoPDFPreview()
    End Sub

    Private Sub m_treeSection_DataLoaded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSection.AfterDataLoaded
        DoPDFPreview()
    End Sub
#End Region

    ''' <summary>
    ''' Writes the main, header and body tables to XML, using the template's report name to suggest
    ''' a file name. Example: a report name of "Monthly" suggests "Billing Report Template
    ''' -Monthly.xml" once invalid characters have been replaced.
    ''' </summary>
    Friend Overrides Sub ExportToXML()

        Dim ds As New DataSet

        ds.Tables.Add(Me.amcConfig.DisplayTable.Copy)
        ds.Tables.Add(Me.m_treeHeader.PrimaryBand.PrimaryDataTable.Copy)
        ds.Tables.Add(Me.m_treeSection.PrimaryBand.PrimaryDataTable.Copy)

        Using ldr As New Helpers.DAOCore.Report.Config.Loader

            Dim data As Helpers.DAOCore.Report.Config.BillingReportTemplateData

            ' The loader reads the same three-table DataSet so the report name can be taken from
            ' it.
            data = ldr.LoadBillingReportTemplate(ds)

            Dim strFileName As String = Utilities.FileHelperFunctions.ReplaceInvalidCharactersInFileName(data.Main.Values.ReportName)
            strFileName = "Billing Report Template -" & strFileName & ".xml"

            Dim strSaveFile As String = Me.ExportToXML_GetFileNameFromUser(strFileName)

            ' An empty path means the user cancelled; the method exits before writing and shows no
            ' message.
            If strSaveFile = String.Empty Then Exit Sub

            ' AcceptChanges acts only on the copied tables, so the grids' pending edits are
            ' untouched and still count for HasChanges.
            ds.AcceptChanges()

            ds.WriteXml(strSaveFile)

        End Using

        ' Reached only after WriteXml returns; a cancel leaves the method earlier.
        DisplayMessage.ShowMessage("Data exported successfully.", MsgBoxStyle.Information, Nothing)

    End Sub

End Class
