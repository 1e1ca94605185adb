' Builds and exports a billing report screen. The constructor gives the base menu form a shared
' action set and its schema. GenerateReport_LoadGrid then fills the results grid through a tree
' controller and builds a report-template helper from the loaded settings row. After loading, the
' trailing rows that have an empty GUID are pinned to the bottom as the running total block.
' Exporting builds a fresh helper from a copy of the loaded report data, heads each export object
' with the same selection summary, and adds a summary export when the loaded data set holds the
' summary table.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Interfaces

Public Class FrmBillingReportMenu

    ''' <summary>
    ''' Points at the inner UltraGrid of grdReportResults; it is the grid that the tree controller
    ''' loads.
    ''' </summary>
    Private WithEvents m_grdResults As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' A new controller is built on every report load; GenerateReport_BeforeLoad disposes the
    ''' previous one first.
    ''' </summary>
    Private WithEvents m_treeReport As ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' Rebuilt after each successful grid load and positioned on the loaded settings row.
    ''' </summary>
    Private m_helperSettings As Unique.CAIRS.Common.Helpers.Billing.ReportTemplate

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        ' Arguments are evaluated left to right, so reading ActionSet first creates the shared
        ' m_actionSet that the next two arguments read directly.
        MyBase.New(e, FrmBillingReportMenu.ActionSet, m_actionSet.KeyListReport, FrmBillingReportMenu.SchBillingReport)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.m_grdResults = Me.grdReportResults.UltraGrid

    End Sub

    ''' <summary>
    ''' One action set is shared by every instance of this form and created lazily on first access.
    ''' </summary>
    Private Shared m_actionSet As Unique.CAIRS.Common.Actions.BillingReportTemplate
    Private Shared ReadOnly Property ActionSet() As Unique.CAIRS.Common.Actions.BillingReportTemplate
        Get
            If (m_actionSet Is Nothing) Then
                m_actionSet = New Unique.CAIRS.Common.Actions.BillingReportTemplate()
            End If
            Return m_actionSet
        End Get
    End Property

    ''' <summary>
    ''' Reads m_actionSet without the lazy check, so it is only valid once ActionSet has been read
    ''' at least once.
    ''' </summary>
    Private Shared ReadOnly Property SchBillingReport() As Unique.CAIRS.Common.Schema.BillingReportTemplate
        Get
            Return m_actionSet.DisplayInsertUpdate.SchemaRef
        End Get
    End Property

    Private Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(ActionSet)

    End Function

    Protected Overrides Function GenerateReport_BeforeLoad() As Boolean

        ' Drops the controller from the previous run before the base class reloads, so each load
        ' attaches a single new controller to m_grdResults.
        If (Not m_treeReport Is Nothing) Then
            m_treeReport.Dispose()
            m_treeReport = Nothing
        End If

        Return MyBase.GenerateReport_BeforeLoad()

    End Function

    Protected Overrides Sub GenerateReport_LoadGrid(ByVal modelReport As Unique.Utilities.ModelState)

        ' The report result action list supplies the grid headings; GenerateReport_LoadDelegate is
        ' passed in so multi-action model states can be filled before loading.
        Dim headings As New ControlUtilities.Generic.UniqueActionSet(m_actionListReportResults, Nothing, Nothing, Nothing, Nothing, "Billing Report")
        m_treeReport = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.m_grdResults, headings, AddressOf Me.GenerateReport_LoadDelegate)
        m_treeReport.UseLoadOnDemand = False ' SolSys 12703
        m_treeReport.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        m_treeReport.SwapCelltoRow = True
        ' When loading fails, the helper and the total-row formatting are skipped, and
        ' m_helperSettings keeps whatever the previous load left in it.
        If (m_treeReport.LoadData() = False) Then
            Exit Sub
        End If

        ' SolSys 12703
        Dim loadedSettings As System.Data.DataRow = Me.LoadedSettingsDataRow

        'If the report has a value for the user defined columns store them in follow up columns
        m_helperSettings = New Unique.CAIRS.Common.Helpers.Billing.ReportTemplate(SchBillingReport, loadedSettings.Table)
        ' The helper reads its values from the settings row that the report was generated with.
        m_helperSettings.CurrentRow = loadedSettings

        ' Set the properties on the standing total CAC-978
        GenerateReport_SetTotalRowProperties()

    End Sub

    Private Sub GenerateReport_SetTotalRowProperties()

        With Me.grdReportResults.UltraGrid.Rows.Band

            ' CAC-978
            Dim guidColumn As Integer
            ' Without a GUID column no rows can be recognised as totals, so nothing is pinned.
            If (.Columns.Exists("GUID")) Then
                guidColumn = .Columns("GUID").Index
            Else
                ' Fail Safe
                Exit Sub
            End If

            ' The Account_Type column is looked up without an existence check, so it must be
            ' present whenever GUID is.
            Dim col_AccountType As Integer = .Columns(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Type.ToString()).Index
            Dim maxCol As Integer = .Columns.Count

            Me.grdReportResults.UltraGrid.DisplayLayout.Override.FixedRowStyle = Infragistics.Win.UltraWinGrid.FixedRowStyle.Bottom


            ' Walks upward from the last row and stops at the first row whose GUID is not empty.
            ' For example, with 10 rows where only the last three have empty GUIDs, rows 9, 8 and
            ' 7 are fixed and row 6 ends the loop.
            For index As Integer = Me.grdReportResults.UltraGrid.Rows.Count - 1 To 0 Step -1
                Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdReportResults.UltraGrid.Rows(index)

                Dim rowGUID As Guid = GuidHelper.ObjectToGuid(row.Cells(guidColumn).Value)
                If (rowGUID <> Guid.Empty) Then
                    ' We've reached beyond the first group of rows.  The first
                    ' group of rows are the rows total summary.
                    Exit Sub
                End If

                ' Mark as a fixed row
                row.Fixed = True

                Dim strAccountType As String = row.Cells(col_AccountType).Text
                ' The match is case-insensitive: account types containing cost, charge or payment
                ' keep the default cell display, and every other total row gets the full editor
                ' display in each of its cells.
                If (InStr(strAccountType, "cost", CompareMethod.Text) > 0) Then
                    Continue For
                ElseIf (InStr(strAccountType, "charge", CompareMethod.Text) > 0) Then
                    Continue For
                ElseIf (InStr(strAccountType, "payment", CompareMethod.Text) > 0) Then
                    Continue For
                Else
                    For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In row.Band.Columns
                        row.Cells(col).CellDisplayStyle = Infragistics.Win.UltraWinGrid.CellDisplayStyle.FullEditorDisplay
                    Next
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' For a multiple-action request, every entry of the loaded report model is copied into only
    ''' the first sub-model, overwriting any keys it already holds. Other action keys are left
    ''' untouched.
    ''' </summary>
    Private Sub GenerateReport_LoadDelegate(ByVal p_modelState As Unique.Utilities.ModelState)

        If (p_modelState.ActionKey = "Maintenance.PerformMultipleActions") Then
            Dim modFirst As Unique.Utilities.ModelState = p_modelState.ModelList(0)
            For Each modValue As Unique.Utilities.ModelState In p_modelState.ModelList

                If (modValue Is modFirst) Then
                    For Each keyPair As DictionaryEntry In Me.m_modelLoadedReport.HashTable
                        modFirst.HashTable(keyPair.Key) = keyPair.Value
                    Next
                End If

            Next
        End If

    End Sub

    Private Sub m_treeReport_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeReport.DoubleClickRow

    End Sub


    ''' <summary>
    ''' Returns Nothing when no report has been loaded or its table has no rows. Otherwise it
    ''' returns a helper positioned on the first row.
    ''' </summary>
    Private Function CreateLoadedReportHelper() As Unique.CAIRS.Common.Helpers.Billing.ReportTemplate

        If (m_modelLoadedReport Is Nothing) Then
            Return Nothing
        End If

        ' Works on a copy of the data set so the helper cannot alter the loaded report model.
        Dim ds As DataSet = DirectCast(m_modelLoadedReport.HashTable(SchReport.TableName), DataSet).Copy()
        Dim truncateHelper As New Unique.CAIRS.Common.Helpers.Billing.ReportTemplate(ds)
        If (Not ADOMod.IsDataTableWithRows(truncateHelper.Table)) Then
            Return Nothing
        End If

        truncateHelper.CurrentRow = truncateHelper.Table.Rows(0)
        Return truncateHelper

    End Function
    ''' <summary>
    ''' Export order: build the helper, get the export manager, wrap the grid, and add the summary
    ''' export when it is available. A missing helper or export manager ends the export early, and
    ''' only Excel and PDF are written.
    ''' </summary>
    Protected Overrides Sub ExportForm_DoExport(ByVal whichFormat As ExportFormat, ByVal p_exportOption As UniqueExportBase.ExportOption, Optional ByVal rowCount As Integer = 0)

        ' Create a new instance of the report helper
        Dim truncateHelper As Unique.CAIRS.Common.Helpers.Billing.ReportTemplate = CreateLoadedReportHelper()

        If (truncateHelper Is Nothing) Then
            DisplayMessage.ShowMessage("Nothing to export.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        ' Create the export manager
        Dim exportManager As ControlUtilities.Export.ExportManager = ExportForm_DoExport_GetExportManager(whichFormat, p_exportOption, rowCount)
        If (exportManager Is Nothing) Then
            Exit Sub
        End If

        ' Create an object from the grid
        Dim objBilling As New BillingReportExportObject(Me.m_gridToExport, exportManager.ReportCaption)
        ExportForm_DoExport_UpdateHeading(objBilling, truncateHelper)

        ' Create the export objects
        Dim lstExportObjects As New List(Of ExportableBaseObject)
        lstExportObjects.Add(objBilling)

        ' The summary table is looked up in the model entry keyed "DataSet", which is separate
        ' from the entry keyed by the report table name that the helper was built from.
        Dim ds As DataSet = DirectCast(m_modelLoadedReport.HashTable("DataSet"), DataSet)
        Dim sumSchema As BillingReportSummary = truncateHelper.GetSummarySchema()
        If (ds.Tables.Contains(sumSchema.TableOrViewName) = True) Then
            Dim objSummary As New Unique.CAIRS.Common.Helpers.Billing.BaseReportSummary(truncateHelper, ds.Tables(sumSchema.TableOrViewName), sumSchema)

            Dim objSummaryExport As New Unique.CAIRS.Common.Helpers.Billing.ReportSummaryDatasetExport(objSummary, UICore.CoreSettingsManager.GetLocalCurrencySymbol())
            ExportForm_DoExport_UpdateHeading(objSummaryExport, truncateHelper)

            ' For the rollup-organization charge summary, the summary is exported ahead of the
            ' grid; for every other selection it follows the grid.
            If (truncateHelper.ReportSelection = Unique.DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Rollup_Organization) Then
                lstExportObjects.Insert(0, objSummaryExport)
            Else
                lstExportObjects.Add(objSummaryExport)
            End If


        End If

        ' Now export
        If (whichFormat = ExportFormat.Excel) Then
            exportManager.ExportToExcel(lstExportObjects, Nothing)
        ElseIf (whichFormat = ExportFormat.PDF) Then
            ' For PDF, only the grid object's caption is cleared; its heading rows stay.
            objBilling.ExportCaption = String.Empty
            exportManager.ExportToPDF(lstExportObjects, False, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Writes the same heading block on every export object: optional heading text, the
    ''' account-type line, the billing end-date range and a blank spacer row.
    ''' </summary>
    Private Overloads Sub ExportForm_DoExport_UpdateHeading(ByVal objExport As ExportableBaseObject, ByVal reportHelper As Unique.CAIRS.Common.Helpers.Billing.ReportTemplate)

        If (reportHelper.HeadingText <> String.Empty) Then
            objExport.AddHeadingRow(reportHelper.HeadingText, Nothing)
        End If
        ' When both official and unofficial accounts are excluded, no account-type line is
        ' written.
        If ((Not reportHelper.ExcludeOfficial) AndAlso (Not reportHelper.ExcludeUnofficial)) Then
            objExport.AddHeadingRow("Account Type:  Both", Nothing)
        ElseIf (Not reportHelper.ExcludeOfficial) Then
            objExport.AddHeadingRow("Account Type:  Official", Nothing)
        ElseIf (Not reportHelper.ExcludeUnofficial) Then
            objExport.AddHeadingRow("Account Type:  Unofficial", Nothing)
        End If

        objExport.AddHeadingRow("Billing period end range:  " & reportHelper.StartBillingEndDate.ToShortDateString() & " to " & reportHelper.EndBillingEndDate.ToShortDateString(), Nothing)

        objExport.AddHeadingRow(String.Empty, Nothing)

    End Sub

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Grid export object that tracks row state across the per-row callbacks, so rows after the
    ''' subtotal separator can be written as counts or durations instead of currency.
    ''' </summary>
    Private Class BillingReportExportObject
        Inherits ControlUtilities.Export.ExportableObject

        Public Sub New(ByVal p_grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_exportCaption As String)
            MyBase.New(p_grid, p_exportCaption)
        End Sub

        ''' <summary>
        ''' Remembers the last row inspected while the separator is still being searched for, so
        ''' repeated calls for the same row are not re-checked.
        ''' </summary>
        Private m_lastRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        ''' <summary>
        ''' Set once, at the first row whose second cell is empty, and never reset for the life of
        ''' this object.
        ''' </summary>
        Private m_foundSubtotalSeparatorRow As Boolean
        Private m_isMinutesRow As Boolean
        Private m_isCountRow As Boolean

        Protected Overrides Sub Export__StandardGrid_DoRows_SingleRow_BeforeExportRow(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow)

            ' Before the separator, a row is checked only the first time it is seen. A row with an
            ' empty second cell marks the start of the subtotal section.
            If (m_foundSubtotalSeparatorRow = False) Then
                If (m_lastRow Is gridRow = False) Then
                    m_lastRow = gridRow
                    If (StringManip.ObjectToString(gridRow.Cells(1).Value) = String.Empty) Then
                        m_foundSubtotalSeparatorRow = True
                        m_lastRow = Nothing
                    End If
                End If
            End If

            ' From the separator on, each row is reclassified by its second cell: text containing
            ' duration marks a minutes row, and text containing count marks a count row. The
            ' separator row itself matches neither.
            If (m_foundSubtotalSeparatorRow = True) Then
                m_isMinutesRow = False
                m_isCountRow = False
                Dim strAcountType As String = StringManip.ObjectToString(gridRow.Cells(1).Value)
                If (InStr(strAcountType, "duration", CompareMethod.Text) > 0) Then
                    m_isMinutesRow = True
                ElseIf (InStr(strAcountType, "count", CompareMethod.Text) > 0) Then
                    m_isCountRow = True
                End If
            End If

            MyBase.Export__StandardGrid_DoRows_SingleRow_BeforeExportRow(gridRow)

        End Sub

        ''' <summary>
        ''' Uses the flags set by the row callback for the row currently being exported.
        ''' </summary>
        Protected Overrides Function CreateCurrencyExportValue(ByVal rawValue As Object) As Unique.DataFile.XLSX.Export.CurrencyExportResult

            If (m_isCountRow = True) Then
                ' No duration or cost related values so exporting as an integer with commas
                Dim tryInt As Integer? = ConvHelper.TryInteger(rawValue)
                Dim exportResult As New Unique.DataFile.XLSX.Export.CurrencyExportResult(If(tryInt.HasValue, tryInt.Value, rawValue))
                exportResult.FormatAsCurrency = False
                Return exportResult
            ElseIf (m_isMinutesRow = True) Then
                ' Exporting a string value in minutes, seconds
                Dim duration As Double = CDbl(rawValue)
                Dim integerDuration As Integer = CInt(rawValue)
                Dim integerSeconds As Integer = CInt((duration - integerDuration) * 60)
                Dim timeSpanDuration As New TimeSpan(0, integerDuration, integerSeconds)
                Dim strDuration As String = DateTimeManip.TimeSpanToString(timeSpanDuration, True, False, True)
                Dim exportResult As New Unique.DataFile.XLSX.Export.CurrencyExportResult(strDuration)
                exportResult.FormatAsCurrency = False
                Return exportResult
            Else
                Return MyBase.CreateCurrencyExportValue(rawValue)

            End If

        End Function

    End Class

End Class
