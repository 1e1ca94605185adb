' Shows a billing run invoice record and checks whether its imported call costs add up to the
' invoiced amount. After the base load, LoadDetails_AfterLoad reads the discrepancy and invoice
' total from the loaded record. It then starts asynchronous loads for the import files grid, the
' rate summary grid, two cost aggregates, the call filter grid and the notes. Each aggregate
' callback stores its total in a shared field and rebuilds the reconciliation text. The two
' callbacks can finish in either order, and the text is rebuilt on each, so the last rebuild
' reflects both totals.
Imports Unique.Utilities
Imports Unique.DTO
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Microsoft.SqlServer.MessageBox

Imports System.Math
Imports Unique.Framework.SystemSetting

Public Class FrmVendorInvoiceBilledDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Assigning Nothing to a Decimal gives zero, so a total whose callback has not arrived yet
    ''' counts as 0 in the reconciliation.
    ''' </summary>
    Private callTotal As Decimal = Nothing
    Private callChargeTotal As Decimal = Nothing
    Private invoiceDiscrepency As Decimal = Nothing
    Private invoiceTotal As Decimal = Nothing

    ''' <summary>
    ''' Formatted forms of the totals, rebuilt by DisplayTotalCalculation each time it runs.
    ''' </summary>
    Private callTotalTxt As String
    Private callChargeTotalTxt As String
    Private invoiceDiscrepencyTxt As String
    Private invoiceTotalTxt As String

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.BillingRunInvoice(), Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcDetails = Me.amcInvoice

        FormLayoutVersion = 6
        FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

#Region " Load Details "

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' The import files load runs first because it sets invoiceDiscrepency and invoiceTotal
        ' synchronously, before either aggregate request is issued.
        LoadRelatedVendorMediaImportFiles(detailRecordGuid)
        LoadBillingRunRateSummary()
        LoadImportedCallTotals()
        LoadImportedCallChargeTotals()
        LoadImportedCallFilters(detailRecordGuid)
        LoadNotes()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

#Region "Notes"

    Private Property NoteHelper As UIHelper.Note.NoteManager

    Private Sub LoadNotes()
        ' The previous manager is disposed so that a reload does not leave an older note manager
        ' attached to the control.
        ObjectHelper.DisposeExistingObject(NoteHelper)

        NoteHelper = New UIHelper.Note.NoteManager(Me.NoteManagerControl1, amcDetails.TableName)
        ' IsNewRecord is passed in here, and SaveDetails_AfterSave clears it once the record has
        ' been saved.
        NoteHelper.LoadNotesAsync(Me.GuidFieldValue, IsNewRecord)
    End Sub

#End Region

#Region "GridTree -Rate Summary"
    Private WithEvents m_treeRateSummary As UniqueGridTreeController


    Private Sub LoadBillingRunRateSummary()
        ' The previous controller is destroyed first, so repeated loads do not stack controllers
        ' on the same grid.
        ObjectHelper.DestroyObject(m_treeRateSummary)

        Dim actionSet As New UniqueActionSet("BillingRun.LIST.BillingRunRateSummary", Nothing, Nothing, Nothing, Nothing, "Billing Rate Summary")
        m_treeRateSummary = New UniqueGridTreeController(grdRateSummary.UltraGrid, actionSet)

        ' Keyed by the billing run GUID of the current record, not by the invoice record GUID.
        m_treeRateSummary.LoadDataAsync(CurrentBillingRunGuid)
    End Sub

#End Region

#Region "GridTree -Related Vendor Media Import Files"
    Private WithEvents m_treeVendorMediaImportFiles As UniqueGridTreeController

    ''' <summary>
    ''' Loads the related import files and reads the invoice discrepency and invoice total
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadRelatedVendorMediaImportFiles(ByVal detailRecordGuid As System.Guid)
        ObjectHelper.DestroyObject(m_treeVendorMediaImportFiles)

        Dim actionSet As New UniqueActionSet("BillingRunInvoice.LIST.ImportFiles", Nothing, Nothing, Nothing, Nothing, "Related Import Files")
        m_treeVendorMediaImportFiles = New UniqueGridTreeController(grdFiles.UltraGrid, actionSet)
        m_treeVendorMediaImportFiles.LoadDataAsync(detailRecordGuid)

        ' Get invoice discrepency and invoice total from billing period invoice record
        If amcDetails.DisplayTable IsNot Nothing AndAlso amcDetails.DisplayTable.Rows.Count > 0 Then
            Dim bpiSchema As New Table.BillingPeriodInvoice.SchemaName

            ' Only the first row is read; TryDecimal with default 0 turns a missing or
            ' unconvertible value into 0.
            invoiceDiscrepency = ConvHelper.TryDecimal(amcDetails.DisplayTable.Rows(0).Item(bpiSchema.FnDiscrepancyTransferAmount(False).ToString), 0)
            invoiceTotal = ConvHelper.TryDecimal(amcDetails.DisplayTable.Rows(0).Item(bpiSchema.FnTotalInvoiceAmount(False).ToString), 0)
        End If
    End Sub

#End Region


    Private ReadOnly Property CurrentBillingRunGuid() As System.Guid
        Get
            ' Reads the BillingRunGUID field of the current record; the summary grid and both
            ' aggregates use it as their filter.
            Return GuidHelper.ObjectToGuid(Me.CurrentFieldValue(Unique.CAIRS.Common.Schema.BillingPeriodInvoice.Fields.BillingRunGUID.ToString, True, False))
        End Get
    End Property

    Private Sub LoadImportedCallChargeTotals()
        Dim modelView As String = "BillingRunInvoice.LIST.ImportedCallChargeTotalsAggregate"
        Dim model As New ModelState(modelView)

        ' The aggregate is filtered by the current billing run
        model.HashTable("GUID") = Me.CurrentBillingRunGuid

        ' The result arrives later in LoadImportedCallChargeTotalsAggregate_AfterLoadAsync, which
        ' is passed here as the callback.
        WinController.TransferControlAsync(model, AddressOf LoadImportedCallChargeTotalsAggregate_AfterLoadAsync)
    End Sub

    Private Sub LoadImportedCallChargeTotalsAggregate_AfterLoadAsync(ByVal sender As Object, ByVal modelLoad As ModelState)
        Try
            ' The form may have been closed while the request was running, so its controls must
            ' not be touched.
            If Me.IsDisposed Then Return

            ' If initialisation fails, callChargeTotal keeps its earlier value and the text is not
            ' rebuilt.
            If Me.amcCallChargeTotal.Initialize(modelLoad, 0, Nothing) = False Then Return

            'Call Charges Total
            Dim bpicSchema As New View.BillingRunVendorCallNumberChargeTotalsAggregate.SchemaName
            callChargeTotal = ConvHelper.TryDecimal(amcCallChargeTotal.DisplayTable.Rows(0).Item(bpicSchema.FnTotalCost(False).ToString), 0)

            ' This is called from both aggregate callbacks, so the text shows whichever totals
            ' have arrived so far.
            DisplayTotalCalculation()

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub LoadImportedCallTotals()
        Dim modelView As String = "BillingRunInvoice.LIST.ImportedCallTotalsAggregate"
        Dim model As New ModelState(modelView)
        model.HashTable("GUID") = Me.CurrentBillingRunGuid

        WinController.TransferControlAsync(model, AddressOf LoadImportedCallTotalsAggregate_AfterLoadAsync)
    End Sub

    Private Sub LoadImportedCallTotalsAggregate_AfterLoadAsync(ByVal sender As Object, ByVal modelLoad As ModelState)
        Try
            If Me.IsDisposed Then Return
            ' On failure callTotal keeps its earlier value, the same as the charge callback.
            If Me.amcCallTotal.Initialize(modelLoad, 0, Nothing) = False Then Return

            'Call Total
            Dim bprvcSchema As New View.BillingRunVendorCallTotalsAggregate.SchemaName
            callTotal = ConvHelper.TryDecimal(amcCallTotal.DisplayTable.Rows(0).Item(bprvcSchema.FnTotalCost(False).ToString), 0)

            DisplayTotalCalculation()

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub DisplayTotalCalculation()
        ' Math.Round rounds midpoints to even by default, so 10.005 becomes 10.00 and 10.015
        ' becomes 10.02.
        callTotal = Round(callTotal, 2)
        callChargeTotal = Round(callChargeTotal, 2)
        invoiceDiscrepency = Round(invoiceDiscrepency, 2)
        invoiceTotal = Round(invoiceTotal, 2)

        ' define the currency symbol
        Dim curCurrencySymbol As String = LoadStandard.GetString("Current_Currency_Symbol")

        ' The sign is put before the currency symbol: -12.50 becomes "-", then the symbol, then
        ' 12.50.
        If callTotal >= Decimal.Zero Then
            callTotalTxt = curCurrencySymbol & callTotal
        Else
            callTotalTxt = "-" & curCurrencySymbol & (callTotal * -1)

        End If

        ' The charge and discrepancy get "+ " or "- " because they are shown as terms added to the
        ' call total, so a negative charge reads as a subtraction.
        If callChargeTotal >= Decimal.Zero Then
            callChargeTotalTxt = "+ " & curCurrencySymbol & callChargeTotal
        Else
            callChargeTotalTxt = "- " & curCurrencySymbol & (callChargeTotal * -1)

        End If

        If invoiceDiscrepency >= Decimal.Zero Then
            invoiceDiscrepencyTxt = "+ " & curCurrencySymbol & invoiceDiscrepency
        Else
            invoiceDiscrepencyTxt = "- " & curCurrencySymbol & (invoiceDiscrepency * -1)
        End If

        ' Check: Call Total + Imported Charge Total + Discrepency = Total Billed Invoice Charges
        Dim totalCharges As Decimal = callTotal + callChargeTotal + invoiceDiscrepency

        Dim totalChargesTxt As String

        ' The sum is formatted like callTotal, with a leading "-" only when it is negative.
        If totalCharges >= Decimal.Zero Then
            totalChargesTxt = curCurrencySymbol & totalCharges
        Else
            totalChargesTxt = "-" & curCurrencySymbol & (totalCharges * -1)
        End If

        If invoiceTotal >= Decimal.Zero Then
            invoiceTotalTxt = curCurrencySymbol & invoiceTotal
        Else
            invoiceTotalTxt = "-" & curCurrencySymbol & (invoiceTotal * -1)
        End If

        ' The first line holds the formula in words and the second line holds the figures, for
        ' example call 100.00, "+ " 5.00, "- " 0.50 "=" 104.50.
        TxtInvoiceTotalValidation.Text = "Call Total + Imported Charge Total + Discrepency = " & _
        "Total Billed Invoice Charges" & vbNewLine & callTotalTxt & " " & callChargeTotalTxt & " " & _
        invoiceDiscrepencyTxt & " = " & totalChargesTxt & vbNewLine

        ' This is exact decimal equality on the rounded values: 104.50 against an invoice total of
        ' 104.50 matches, but 104.49 does not.
        If totalCharges = invoiceTotal Then
            TxtInvoiceTotalValidation.Text = TxtInvoiceTotalValidation.Text & "Total Billed Invoice Charges = Invoice Total" & vbNewLine & totalChargesTxt & " = " & invoiceTotalTxt
        Else
            TxtInvoiceTotalValidation.Text = TxtInvoiceTotalValidation.Text & "Total Billed Invoice Charges <> Invoice Total" & vbNewLine & totalChargesTxt & " <> " & invoiceTotalTxt
        End If
    End Sub


    Private Sub LoadImportedCallFilters(ByVal billingPeriodInvoiceGUID As System.Guid)
        Dim modelView As String = "BillingRunInvoice.LIST.CallFilters"
        Dim model As New ModelState(modelView)
        model.HashTable("GUID") = billingPeriodInvoiceGUID

        WinController.TransferControlAsync(model, AddressOf LoadImportedCallFilters_AfterLoadAsync)
    End Sub

    Private Sub LoadImportedCallFilters_AfterLoadAsync(ByVal sender As Object, ByVal modelLoad As ModelState)
        Try
            If Me.IsDisposed Then Return
            ' The callback expects the result DataSet under the "DataSet" key of the returned
            ' model.
            Dim ds As DataSet = CType(modelLoad.HashTable("DataSet"), DataSet)

            Me.grdCallFilters.InitControl(ds, False, 0, True)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
#End Region

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' After the first save the record exists, so the note manager must stop treating it as
        ' new.
        Me.NoteHelper.IsNewRecord = False
        Return MyBase.SaveDetails_AfterSave()
    End Function
End Class
