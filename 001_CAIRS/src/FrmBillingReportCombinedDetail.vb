' Edits a combined billing report record, loads its list of sub-reports into a grid tree where
' rows can be added and reordered, and keeps a PDF preview of the combined report current. Loading
' details builds a fresh tree controller and drag helper, and filters the list by the display
' option given to the constructor. Saving writes the list through the tree controller before the
' base save hook runs. Cell edits and completed loads call DoPDFPreview, which snapshots the
' current tables and generates the PDF on a BackgroundWorker. Requests made while a run is in
' progress are merged into one follow-up run started when it completes.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Exceptions
Imports Unique.Utilities
Imports Unique.Utilities.Search

Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

Public Class FrmBillingReportCombinedDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Read on every load by CreateSearchGroupItemType, which throws for any value that is not a
    ''' FormDisplayOptions member.
    ''' </summary>
    Private m_formDisplayOption As Long
    ''' <summary>
    ''' The display options this form is opened with: the combined setup menu's ScreenOption values
    ''' (official combined 1, unofficial combined 0), under the names the sub-report filter uses.
    ''' </summary>
    Friend Enum FormDisplayOptions As Long
        NewDefaultCairsReports = FrmBillingReportCombinedMenu.ScreenOption.OfficialCombined
        CustomCairsReports = FrmBillingReportCombinedMenu.ScreenOption.UnofficialCombined
    End Enum

    Public Sub New(formDisplayOption As Long)
        Me.New() 'When you add overloads to a VB.NET Form, ensure you call the overload within the New() constructor (VB won't do this for you)
        Me.m_formDisplayOption = formDisplayOption
    End Sub

    Private Sub New()
        MyBase.New(New BillingReportConfigurationMainCombined(), Nothing, False)

        Call Me.InitializeComponent()

        ' amcConfig is the control whose DisplayTable is copied into each preview request.
        Me.amcDetails = amcConfig

    End Sub


    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        ' Each load disposes the previous controller and helper before creating new ones, so
        ' repeated loads do not keep earlier instances alive.
        ObjectHelper.DisposeExistingObject(m_treeItem)
        ObjectHelper.DisposeExistingObject(m_dragHelper)
        m_treeItem = New UniqueGridTreeController(grdBody.UltraGrid, New UniqueActionSet(New BillingReportConfigurationItemCombined(), Nothing))
        ' The add row is fixed at the top; MoveElement refuses to move it.
        m_treeItem.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop

        ' Row order comes from Sort_Order, which the drag helper and MoveElement maintain, so user
        ' sorting is turned off.
        m_treeItem.AllowSort = False

        m_dragHelper = CreateDragManager(m_treeItem)


        Dim listOfModelStateItems As New List(Of UniqueModelStateItem)()
        ' The list query receives the category filter and this record's GUID as constant model
        ' state values.
        listOfModelStateItems.Add(UniqueModelStateItem.CreateForConstant("Report_SystemTypeSearchGroup", Me.CreateSearchGroupItemType()))
        listOfModelStateItems.Add(UniqueModelStateItem.CreateForConstant("GUID", detailRecordGuid))

        ' The load runs asynchronously and the base hook returns without waiting; the
        ' AfterDataLoaded handler starts the first preview.
        m_treeItem.LoadDataAsync(listOfModelStateItems)
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function
    Private Function CreateDragManager(ByVal treeData As UniqueGridTreeController) As DragDropSortedTreeRowHelper
        Dim schCombined As ReportConfigurationCombined = New ReportConfigurationCombined()
        Dim args As New DragDropSortedTreeRowHelper.NewEventArgs()
        args.TreeData = treeData
        ' Rows are identified by SubReportConfigurationGUID, and dragging renumbers Sort_Order.
        args.FnKeyField = schCombined.Fn(ReportConfigurationCombined.Fields.SubReportConfigurationGUID, False)
        args.FnSortOrder = schCombined.Fn(ReportConfigurationCombined.Fields.Sort_Order, False)

        Return New DragDropSortedTreeRowHelper(args)
    End Function
    Private Function CreateSearchGroupItemType() As Unique.Utilities.Search.Group
        ' Builds an AND group with a single equality test on System_Category, compared as a Byte.
        ' For example, OfficialCombined selects DefaultSystemCairsReport rows.
        Dim group As New Group(SearchOperator.AND)
        Dim schMain As New ReportConfigurationMain()
        Dim sysCat As String = schMain.Fn(ReportConfigurationMain.Fields.System_Category, False)

        Select Case Me.m_formDisplayOption
            Case FormDisplayOptions.NewDefaultCairsReports
                group.AddItemToSearch(New Item(sysCat, "=", ReportConfigurationMain.SystemCategory.DefaultSystemCairsReport, DbType.Byte, "", SimpleSqlFunctionType.None))


            Case FormDisplayOptions.CustomCairsReports
                group.AddItemToSearch(New Item(sysCat, "=", ReportConfigurationMain.SystemCategory.Normal, DbType.Byte, "", SimpleSqlFunctionType.None))


            Case Else
                ' Any other value, such as 5, fails the load with this exception.
                Throw New EnumNotImplementedException(Me.m_formDisplayOption.ToString())
        End Select

        Return group
    End Function


    ''' <summary>Overrides HasChanges to check the status of the Lists treecontroller </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' A change in the base record is enough, so the list is not checked in that case.
            If (MyBase.HasChanges = True) Then
                Return True
            End If

            Return Me.HasChangesInItemList()
        End Get
    End Property


    ''' <summary>Checks the /Lists tree controllers status </summary>
    Private Function HasChangesInItemList() As Boolean
        ' Until the async load finishes, the list counts as unchanged, and HasChanges is not read
        ' from an uninitialized controller.
        Return (Me.m_treeItem.IsDataInitialized = True AndAlso Me.m_treeItem.HasChanges = True)
    End Function


    ''' <summary>Overrides SaveDetails to save the /Lists tree </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        ' When the list save fails, False is returned and the base hook is skipped.
        If (HasChangesInItemList() = True) Then
            If (Me.m_treeItem.SaveData() = False) Then
                Return False
            End If
        End If

        Return MyBase.SaveDetails_AfterSave()
    End Function


    ''' <summary>Main Data Controller </summary>
    Private WithEvents m_treeItem As UniqueGridTreeController
    Private m_dragHelper As DragDropSortedTreeRowHelper


    Public Sub MoveReportUp()
        Me.MoveElement(Me.grdBody.UltraGrid, MoveDirection.Up)
    End Sub

    Public Sub MoveReportDown()
        Me.MoveElement(Me.grdBody.UltraGrid, MoveDirection.Down)
    End Sub

    Private Sub MoveElement(ByVal uGrd As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal moveOffset As MoveDirection)
        Dim schCombined As New ReportConfigurationCombined()

        Dim activeRow As Infragistics.Win.UltraWinGrid.UltraGridRow = uGrd.ActiveRow

        ' No row, or only the add row, gives an error message; nothing moves.
        If (activeRow Is Nothing) OrElse (activeRow.IsAddRow = True) Then
            DisplayMessage.ShowMessage(Me, "Highlight a row in the list before moving it.", "Record not selected", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
        Else
            ' The MoveDirection value is the index offset. With the active row at 2, Up gives 1.
            ' At row 0, Up gives -1, which fails the range check, and nothing happens.
            Dim newIndex As Integer = activeRow.Index + moveOffset
            If (newIndex >= 0) AndAlso (newIndex < uGrd.Rows.Count) Then

                ' Sort_Order values are swapped before Rows.Move, while uGrd.Rows(newIndex) still
                ' refers to the neighbouring row.
                SwapPosition(uGrd.Rows(newIndex), activeRow, schCombined)

                uGrd.Rows.Move(activeRow, newIndex)
            End If
        End If

    End Sub
    Private Sub SwapPosition(ByVal oldRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal newRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schCombined As ReportConfigurationCombined)

        ' Exchanges the two rows' Sort_Order cell values through a temporary, so the stored order
        ' matches the grid order after the move.
        Dim sortOrderFld As String = schCombined.Fn(ReportConfigurationCombined.Fields.Sort_Order, False)
        Dim oldValue As Object = newRow.Cells(sortOrderFld).Value
        newRow.Cells(sortOrderFld).Value = oldRow.Cells(sortOrderFld).Value
        oldRow.Cells(sortOrderFld).Value = oldValue

    End Sub

#Region "Handler methods"


    ''' <summary>Called when the user completes editing a cell in the combined report list </summary>
    Private Sub m_treeItem_AfterCellDataUpdated(sender As Object, e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeItem.AfterCellDataUpdated
        ' Every completed cell edit requests a new preview, unless DisablePreview is set.
        Me.DoPDFPreview()
    End Sub

    ''' <summary>Called when the list of combined reports has data </summary>
    Private Sub m_treeItem_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeItem.AfterDataLoaded
        Me.DoPDFPreview()
    End Sub

    Private Sub m_treeItem_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeItem.AfterRowAdded
        Dim schCombined As New ReportConfigurationCombined
        ' New rows are linked to this record through MasterReportConfigurationGUID, and the drag
        ' helper gives them a Sort_Order value.
        e.rowManagerForNewRow.UpdateFieldIfFound(schCombined.Fn(ReportConfigurationCombined.Fields.MasterReportConfigurationGUID, False), Me.GuidFieldValue)
        Me.m_dragHelper.SetSortOrderFieldForNewRow(e.rowManagerForNewRow)
    End Sub

#End Region


    ''' <summary>
    ''' The worker is not Nothing only while a preview is being generated. That fact is the busy
    ''' flag DoPDFPreview tests.
    ''' </summary>
    Private WithEvents m_bgUpdatePreview As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set when a preview is requested during a run. It yields exactly one rerun, however many
    ''' requests arrived.
    ''' </summary>
    Private m_needAnotherPreview As Boolean
    Private m_disablePreview As Boolean

    ''' <summary>
    ''' False until the first PDF is shown, which selects the argument passed to DoUpdate.
    ''' </summary>
    Private m_hasPreviewed As Boolean
    Public Sub DoPDFPreview(Optional ByVal forcePreview As Boolean = False)
        ' forcePreview bypasses DisablePreview, but it does not bypass the data-initialized check.
        If (forcePreview = False) AndAlso (Me.DisablePreview = True) Then
            Exit Sub
        End If

        If (Not m_treeItem.IsDataInitialized) Then
            Exit Sub
        End If

        If (Not m_bgUpdatePreview Is Nothing) Then
            m_needAnotherPreview = True
        Else
            Dim ms As New ModelState("BillingReportConfiguration.LIST.GenerateReportBytes")
            ' Generation uses an empty GUID with this record as the report template, in preview
            ' mode.
            ms.HashTable("GUID") = System.Guid.Empty
            ms.HashTable("Report_ReportTemplateGuid") = Me.GuidFieldValue
            ms.HashTable("Report_PreviewMode") = True

            Dim ds As New DataSet()
            ms.HashTable("DataSet") = ds
            ' Copies are passed so the worker reads snapshots rather than tables the UI keeps
            ' editing.
            ds.Tables.Add(Me.amcConfig.DisplayTable.Copy()) 'get the model state values from the custom cntrl
            ds.Tables.Add(Me.m_treeItem.PrimaryBand.PrimaryDataTable.Copy) 'get the model state values from the tree grdMain

            m_bgUpdatePreview = New System.ComponentModel.BackgroundWorker()
            m_bgUpdatePreview.RunWorkerAsync(ms)
        End If
    End Sub
    Public Property DisablePreview As Boolean
        Get
            Return m_disablePreview
        End Get
        Set(value As Boolean)
            m_disablePreview = value
        End Set
    End Property

    Private Sub m_bgUpdatePreview_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles m_bgUpdatePreview.DoWork

        Dim ms As Unique.Utilities.ModelState = DirectCast(e.Argument, Unique.Utilities.ModelState)
        ' Runs on the worker thread. The returned model state carries the generated bytes under
        ' BillExecution_PDFBytes.
        WinController.TransferControl(ms)
        e.Result = ms

    End Sub
    Private Sub m_bgUpdatePreview_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_bgUpdatePreview.RunWorkerCompleted
        ' Results that arrive after the form is closed are dropped.
        If Me.IsDisposed = True Then
            Return
        End If

        Try
            If (e.Error IsNot Nothing) Then
                ' Generation errors, and failures reading the result, are shown inside the viewer
                ' instead of being raised.
                Me.PdfViewerControl1.ShowExceptionInBrowser(e.Error)
            Else
                Dim ms As Unique.Utilities.ModelState = DirectCast(e.Result, Unique.Utilities.ModelState)

                Dim bytes() As Byte = DirectCast(ms.HashTable("BillExecution_PDFBytes"), Byte())
                ' The first successful result passes 100 to DoUpdate, and later results pass 3000.
                If Me.m_hasPreviewed = True Then
                    Me.PdfViewerControl1.DoUpdate(bytes, 3000)
                Else
                    Me.m_hasPreviewed = True
                    Me.PdfViewerControl1.DoUpdate(bytes, 100)
                End If

            End If
        Catch ex As Exception
            Me.PdfViewerControl1.ShowExceptionInBrowser(ex)
        Finally
            ' Clearing the worker lets DoPDFPreview start a new run. A pending request then reruns
            ' unforced, so it still honours DisablePreview.
            Me.m_bgUpdatePreview.Dispose()
            Me.m_bgUpdatePreview = Nothing
            If Me.m_needAnotherPreview = True Then
                Me.m_needAnotherPreview = False
                Me.DoPDFPreview()
            End If
        End Try

    End Sub


    ''' <summary>
    ''' The values are added to a row index by MoveElement, so they must stay at -1 and 1.
    ''' </summary>
    Private Enum MoveDirection
        Up = -1
        Down = 1
    End Enum

    ''' <summary>
    ''' Exceptions raised by the viewer are displayed in its own browser view.
    ''' </summary>
    Private Sub PdfViewerControl1_OnException(e As System.Exception) Handles PdfViewerControl1.OnException
        Me.PdfViewerControl1.ShowExceptionInBrowser(e)
    End Sub
End Class
