' Edit form for a vendor invoice record. Besides the invoice row it shows imported call and charge
' totals, the vendor media import files attached to the invoice and notes, plus exchange rates by
' type when the enhanced customer codes setting is on. LoadDetails_AfterLoad starts every section
' loading asynchronously, and each request's callback fills its own display control;
' FileOperationCompleted reruns it to refresh the form after file work. The file actions (add,
' active-call import, import now, rollback, retry) check the IsBusy flag and the
' HasBilledDiscrepancies property through ShowMessageIfBusy, so a new action is refused while the
' flag is set or once discrepancies are billed. Edits to the invoice's currency fields go through
' amcInvoice_GridAfterCellUpdate, which keeps the foreign and system totals in step using the rate
' manager held in the invoice model. Saving writes the base record first, then the import file
' list, then the exchange rate grid.
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.DTO.Transfer
Imports Unique.CoreBase.Exceptions
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.DTO
Imports Unique.Framework
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing

Public Class FrmVendorInvoiceDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Read once in the constructor and never changed. It decides the layout key, whether the
    ''' exchange rate pane is shown, and whether the exchange rate grid is ever loaded.
    ''' </summary>
    Private ReadOnly UseEnhancedCustomerCodes As Boolean

    Public Sub New()
        ' The base form receives the vendor invoice action. The setting read and SetupFormLayout
        ' must follow InitializeComponent because they use the designer controls.
        MyBase.New(New Actions.VendorInvoice, Nothing, False)
        InitializeComponent()

        UseEnhancedCustomerCodes = SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)

        ' The base form works through amcDetails, so pointing it at amcInvoice makes the invoice
        ' control the record that the base loads, saves and checks for changes.
        amcDetails = amcInvoice

        ' SetupFormLayout uses UseEnhancedCustomerCodes, so it has to run after the setting is
        ' read above.
        SetupFormLayout()
    End Sub

#Region "Form Layout Code"

    Private Sub SetupFormLayout()

        ' PaneFromControl can return Nothing, which is why both branches below check it before
        ' showing or closing the pane.
        Dim pnCust = UltraDockManager1.PaneFromControl(grpExchangeRateByType)

        ' Each mode uses its own layout key, paired with the exchange rate pane being shown or
        ' closed, so the layout for one mode is not applied to the other.
        If UseEnhancedCustomerCodes Then

            FormLayoutConfigKey = "VendorInvoiceEnhanced"

            If pnCust IsNot Nothing Then
                pnCust.Show()
            End If

        Else
            FormLayoutConfigKey = "VendorInvoiceStandard"

            If pnCust IsNot Nothing Then
                pnCust.Close()
            End If

        End If

        ' The layout version and dock manager are handed to the base form together with the key
        ' chosen above.
        FormLayoutVersion = 6
        FormLayoutUltraDockManager = UltraDockManager1

    End Sub

#End Region

#Region "Has Changes"

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Both grid checks report no changes while their controller is missing or still
            ' loading, so an async load in progress never marks the form as changed.
            Return MyBase.HasChanges OrElse HasChangesImportFilesList OrElse ExchangeRateByTypeHasChanges()
        End Get
    End Property

    Private ReadOnly Property HasChangesImportFilesList() As Boolean
        Get
            If m_treeVendorMediaImportFiles Is Nothing Then Return False
            If Not m_treeVendorMediaImportFiles.IsDataInitialized Then Return False
            Return m_treeVendorMediaImportFiles.HasChanges
        End Get
    End Property


    ''' <summary>
    ''' Set from outside this form. When True, ShowMessageIfBusy refuses every file action, and no
    ''' cell can be activated in the invoice grid or in the import file grid.
    ''' </summary>
    Public Property HasBilledDiscrepancies As Boolean


#End Region

#Region "Save Details"


    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' The record exists once it has been saved, so the note manager is told to stop treating
        ' it as new before anything else runs.
        NoteHelper.IsNewRecord = False
        If Not MyBase.SaveDetails_AfterSave() Then
            Return False
        End If
        ' The steps run in a fixed order: base record, then import file list, then exchange rates.
        ' The first failure returns False, and any later section is left unsaved.
        If HasChangesImportFilesList AndAlso Not m_treeVendorMediaImportFiles.SaveData() Then
            Return False
        End If
        If ExchangeRateByTypeHasChanges() AndAlso Not m_treeExchangeRateByType.SaveData() Then
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Load Details"

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean

        ' A new record has no stored invoice row to fetch. The totals, import files and exchange
        ' rates are still requested with the same GUID.
        If Not amcDetails.IsNewRecord Then LoadInvoice(detailRecordGuid)

        ' Each loader only starts an async request and returns at once. The data arrives later in
        ' the matching _AfterLoadAsync callback, after the base call below has already run.
        LoadImportedCallTotals(detailRecordGuid)
        LoadImportedCallChargeTotals(detailRecordGuid)
        LoadImportedEquipmentAndServiceTotals(detailRecordGuid)
        LoadRelatedVendorMediaImportFiles(detailRecordGuid)
        LoadExchangeRateByType(detailRecordGuid)

        LoadNotes()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function

    ''' <summary>
    ''' Declared WithEvents so that AfterRowAdded can be handled. Replacing the instance in
    ''' LoadExchangeRateByType moves the handler to the new controller.
    ''' </summary>
    Private WithEvents m_treeExchangeRateByType As GridTreeController.UniqueGridTreeController

    Private Sub LoadExchangeRateByType(detailRecordGuid As Guid)

        ' In standard mode this controller stays Nothing, so ExchangeRateByTypeHasChanges reports
        ' False and SaveDetails_AfterSave skips it.
        If Not UseEnhancedCustomerCodes Then Return

        ' Any previous controller is destroyed before a new one is bound to the same grid. This
        ' matters because this method runs again on every reload, including after each file
        ' operation.
        ObjectHelper.DestroyObject(m_treeExchangeRateByType)
        Dim actionSet = New Generic.UniqueActionSet(New Actions.VendorInvoiceExchangeRate, "Exchange Rate by Type")
        m_treeExchangeRateByType = New GridTreeController.UniqueGridTreeController(grdExchangeRateByType.UltraGrid, actionSet)
        m_treeExchangeRateByType.LoadDataAsync(detailRecordGuid)

    End Sub

    Private Sub m_treeExchangeRateByType_AfterRowAdded(sender As Object, e As GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeExchangeRateByType.AfterRowAdded
        ' A row added in the exchange rate grid gets this invoice's GUID, which links it to the
        ' invoice before it is saved.
        e.rowManagerForNewRow.UpdateFieldIfFound(Schema.VendorInvoiceExchangeRate.Fields.VendorInvoiceGUID.ToString(), GuidFieldValue)
    End Sub

    Private Function ExchangeRateByTypeHasChanges() As Boolean
        If m_treeExchangeRateByType Is Nothing Then Return False
        If Not m_treeExchangeRateByType.IsDataInitialized Then Return False
        Return m_treeExchangeRateByType.HasChanges
    End Function

    Private Sub LoadImportedCallChargeTotals(detailRecordGuid As Guid)
        ' The ModelState is named by its model key and carries the record GUID under "GUID".
        ' TransferControlAsync later passes the same ModelState, filled, to the callback.
        Dim modelNameLoad = "VendorInvoice.LIST.ImportedCallChargeTotals"
        Dim modelLoad As ModelState = New ModelState(modelNameLoad)
        modelLoad.HashTable("GUID") = detailRecordGuid
        WinController.TransferControlAsync(modelLoad, AddressOf LoadImportedCallChargeTotals_AfterLoadAsync)
    End Sub

    Private Sub LoadImportedCallChargeTotals_AfterLoadAsync(sender As Object, modelLoad As ModelState)
        LoadAfterLoadAsync(amcCallChargeTotals, modelLoad)
    End Sub


    Private Sub LoadImportedCallTotals(detailRecordGuid As Guid)
        Dim modelNameLoad = "VendorInvoice.LIST.ImportedCallTotals"
        Dim modelLoad As ModelState = New ModelState(modelNameLoad)
        modelLoad.HashTable("GUID") = detailRecordGuid
        WinController.TransferControlAsync(modelLoad, AddressOf LoadImportedCallTotals_AfterLoadAsync)
    End Sub

    Private Sub LoadImportedCallTotals_AfterLoadAsync(sender As Object, modelLoad As ModelState)
        LoadAfterLoadAsync(amcImportedCallTotals, modelLoad)
    End Sub

    Private Sub LoadInvoice(detailRecordGuid As Guid)

        Dim modelNameLoad = "VendorInvoice.SELECT"
        Dim modelLoad As ModelState = New ModelState(modelNameLoad)
        modelLoad.HashTable("GUID") = detailRecordGuid
        WinController.TransferControlAsync(modelLoad, AddressOf LoadInvoice_AfterLoadAsync)
    End Sub

    Private Sub LoadInvoice_AfterLoadAsync(sender As Object, modelLoad As ModelState)
        LoadAfterLoadAsync(amcInvoice, modelLoad)
    End Sub

    ''' <summary>
    ''' Shared completion step for the async loads. It fills the target display control from the
    ''' returned model.
    ''' </summary>
    Private Sub LoadAfterLoadAsync(amcItem As AddModifyDisplayControl, modelLoad As ModelState)
        Try
            ' The callback can arrive after the form has closed. Initialising a control on a
            ' disposed form is skipped.
            If IsDisposed Then Return

            amcItem.Initialize(modelLoad, 0, Nothing)
        Catch ex As Exception
            ' Load errors are shown to the user here rather than raised, because no caller is
            ' waiting on the async callback.
            DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub LoadImportedEquipmentAndServiceTotals(detailRecordGuid As Guid)
        Dim modelNameLoad = "VendorInvoice.LIST.ImportedChargeTotals"
        Dim modelLoad As ModelState = New ModelState(modelNameLoad)
        modelLoad.HashTable("GUID") = detailRecordGuid
        WinController.TransferControlAsync(modelLoad, AddressOf LoadImportedEquipmentAndServiceTotals_AfterLoadAsync)
    End Sub

    Private Sub LoadImportedEquipmentAndServiceTotals_AfterLoadAsync(sender As Object, modelLoad As ModelState)
        LoadAfterLoadAsync(amcImportedEquipmentServiceTotals, modelLoad)
    End Sub

#End Region

#Region "Vendor Media Import Files"

    Private WithEvents m_treeVendorMediaImportFiles As UniqueGridTreeController

#Region "Load Related Import Files"

    ''' <summary>
    ''' The controller is rebuilt on every reload, in the same way as the exchange rate grid. Its
    ''' table is the one that DoesVendorInvoiceImportFileExist and the file actions read from.
    ''' </summary>
    Private Sub LoadRelatedVendorMediaImportFiles(detailRecordGuid As Guid)
        ObjectHelper.DestroyObject(m_treeVendorMediaImportFiles)
        Dim actionSet = New Generic.UniqueActionSet(New Actions.VendorInvoiceImportFile, "Related Import Files")
        actionSet.AddActionKey = String.Empty
        m_treeVendorMediaImportFiles = New UniqueGridTreeController(grdRelatedImportFiles.UltraGrid, actionSet)
        m_treeVendorMediaImportFiles.UseLoadOnDemand = False
        ' SortMulti lets the user sort the file list by clicking column headers, including by more
        ' than one column.
        m_treeVendorMediaImportFiles.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        m_treeVendorMediaImportFiles.LoadDataAsync(detailRecordGuid)
    End Sub

#End Region

    ''' <summary>
    ''' Converts the rows currently loaded in the import file grid to DTOs. It throws an information
    ''' message instead of returning a partial list while the async load is unfinished.
    ''' </summary>
    Public Function GetFiles() As List(Of Table.VendorInvoiceImportFile.DTOBasic)

        If Not m_treeVendorMediaImportFiles.IsDataInitialized Then Throw New InformationMessageException("Data is still loading, please try again later.")
        Dim dataSet = m_treeVendorMediaImportFiles.PrimaryDataSet
        Return Unique.CoreBase.DTO.Transfer.From.DataSet(Of Table.VendorInvoiceImportFile.DTOBasic)(dataSet)

    End Function


    ''' <summary>
    ''' Each file action sets this before starting. It is cleared by FileOperationCompleted, by
    ''' FileOperationNotCompleted, or by the action's own early-exit and error paths.
    ''' </summary>
    Private Property IsBusy As Boolean

    ''' <summary>
    ''' Returns True when the caller must abort, after telling the user why. Busy is checked before
    ''' billed discrepancies, so only the busy message appears when both apply.
    ''' </summary>
    Private Function ShowMessageIfBusy(Optional onRollback As Boolean = False) As Boolean
        ' For rollbacks the flag is re-checked against whether an upload is actually in progress.
        ' A flag left set by an upload that has finished therefore does not block the rollback.
        If onRollback AndAlso IsBusy Then
            Dim uploadFilesFromInvoice As VendorMediaUICode.UploadFilesFromInvoice = New VendorMediaUICode.UploadFilesFromInvoice
            IsBusy = uploadFilesFromInvoice.UploadInProgress()
            ObjectHelper.DestroyObject(uploadFilesFromInvoice)
        End If

        If IsBusy Then
            DisplayMessage.Show("The system is busy processing your previous request.  Please wait until that request completes.", "System Busy Notification", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        ElseIf HasBilledDiscrepancies Then
            DisplayMessage.Show("Discrepancies have already been applied to this invoice and billed.  The bill for the default account that the discrepancies were applied to must be rolled back before the invoice can be changed.", "Already Billed Notification", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If

        Return False
    End Function

    Public Event AfterFileOperationCompleted(sender As Object, e As System.EventArgs)

    ''' <summary>
    ''' Handler for the completion events of every file operation. It reloads all sections, clears
    ''' the busy flag and then tells listeners.
    ''' </summary>
    Private Sub FileOperationCompleted(sender As Object, e As System.EventArgs)
        ' On a closed or hidden form, nothing is reloaded, IsBusy is left as it is, and
        ' AfterFileOperationCompleted is not raised.
        If IsDisposed OrElse Not Visible Then Return
        LoadDetails_AfterLoad(GuidFieldValue)
        IsBusy = False
        RaiseEvent AfterFileOperationCompleted(sender, e)
    End Sub

    ''' <summary>
    ''' Wired only by ImportNow. It releases the busy flag without reloading the form.
    ''' </summary>
    Private Sub FileOperationNotCompleted(sender As Object, e As System.EventArgs)
        IsBusy = False
    End Sub

    Private Sub m_treeVendorMediaImportFiles_BeforeCellActive(sender As Object, e As GridTreeController.UniqueGridTreeController.BeforeCellActivateEventArgs) Handles m_treeVendorMediaImportFiles.BeforeCellActive

        Try

            ' No cell in the import file list can be entered while an operation is running or once
            ' discrepancies are billed.
            If IsBusy OrElse HasBilledDiscrepancies Then
                e.UltraGridArgs.Cancel = True
                Return
            End If

            ' Status is converted through a byte to the enum. A missing or non-numeric value
            ' throws and is shown through the catch below.
            Dim StatusNo As Table.VendorInvoiceImportFile.Status = CType(CByte(e.RowManager("Status")), Table.VendorInvoiceImportFile.Status)

            'if current status is failed, do not cancel 
            If StatusNo = Table.VendorInvoiceImportFile.Status.Failed Then
                'restrict all cell edit except failed file import, then you can override the
                'discrepancy for future calls.
            Else
                e.UltraGridArgs.Cancel = True
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

#Region "Add New Files for Import"

    ''' <summary>
    ''' Adds files to import for this invoice. It is refused while an active-call import record is
    ''' present.
    ''' </summary>
    Friend Sub AddFilesToImport()

        If ShowMessageIfBusy(False) Then Exit Sub

        ' The flag is set before the existence check, so a second click cannot start another
        ' action. Every exit path that does not start the operation clears it again.
        IsBusy = True

        ' With False, the check is True only when some row has Local_File_Path "From Database",
        ' meaning an active-call import record.
        If DoesVendorInvoiceImportFileExist(isActiveCallImport:=False) Then
            MsgBox("Cannot add file to import if there is already an import record for active calls on a vendor invoice", MsgBoxStyle.Information)
            IsBusy = False
            Return
        End If

        Dim uploadFilesFromInvoice As VendorMediaUICode.AddFilesToInvoice = New VendorMediaUICode.AddFilesToInvoice
        ' Only the completed event is wired. If the async call throws, the catch below clears the
        ' busy flag itself.
        AddHandler uploadFilesFromInvoice.AddFilesCompleted, AddressOf FileOperationCompleted
        ' The vendor GUID is read from the invoice row so the added files are tied to this
        ' invoice's vendor.
        Dim vendorGuid = GuidHelper.ObjectToGuid(Me(Schema.VendorInvoice.Fields.VendorGUID.ToString(), True, False))

        Try
            uploadFilesFromInvoice.AddFilesFromInvoiceAsync(GuidFieldValue, vendorGuid)
        Catch ex As Exception
            IsBusy = False
            DisplayMessage.ShowErrorForm(Me, New Exception("Cannot add file(s) to import", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

#End Region

#Region "Add Active Call for Import"
    ''' <summary>
    ''' Starts an active-call import, or reruns one that already exists. It uses the import GUID and
    ''' date range that DoesVendorInvoiceImportFileExist(True) stored in vmifGUID, filterStart and
    ''' filterEnd.
    ''' </summary>
    Friend Sub AddActiveCallsImport()

        If ShowMessageIfBusy(False) Then Exit Sub

        IsBusy = True

        ' With True, the check returns True whenever the file list has any rows, and it fills
        ' vmifGUID and the filter dates from the first "From Database" row.
        If DoesVendorInvoiceImportFileExist(True) Then
            ' Rows are present, but no "From Database" row supplied a GUID, so ordinary files are
            ' blocking the active-call import and the request is refused.
            If IsGuidEmpty(vmifGUID) Then
                MsgBox("Active calls import cannot be done with any other files to import.", MsgBoxStyle.Information)
                IsBusy = False
                Exit Sub
            End If

            'process the same operation, ignore the clicking the File menu twice scenario
            IsBusy = False
        End If

        ' When the file list was empty, vmifGUID is Guid.Empty and both filter dates hold the
        ' current time.
        Dim activeCallsToInvoice As VendorMediaUICode.AddActiveCallsToInvoice = New VendorMediaUICode.AddActiveCallsToInvoice

        'add handler for completions
        AddHandler activeCallsToInvoice.AddActiveCallsCompleted, AddressOf FileOperationCompleted

        'add active calls
        activeCallsToInvoice.GetActiveCallData(GuidFieldValue, vmifGUID, filterStart, filterEnd)

    End Sub

    ''' <summary>
    ''' These three are written only by DoesVendorInvoiceImportFileExist and read by
    ''' AddActiveCallsImport.
    ''' </summary>
    Private Property vmifGUID As Guid

    Private Property filterStart As DateTime

    Private Property filterEnd As DateTime

    ''' <summary>
    ''' The flag changes what "exists" means. With True, any row counts and the first "From
    ''' Database" row fills the active-call fields. With False, only a "From Database" row counts
    ''' and those fields are left untouched.
    ''' </summary>
    Public Function DoesVendorInvoiceImportFileExist(isActiveCallImport As Boolean) As Boolean

        Dim Output As Boolean = False

        'process to get the first vmif found
        If m_treeVendorMediaImportFiles.PrimaryBand.PrimaryDataTable.Rows.Count > 0 Then

            If isActiveCallImport Then

                Output = True

                For Each vmifRow As DataRow In m_treeVendorMediaImportFiles.PrimaryBand.PrimaryDataTable.Rows
                    ' File_Name is split at its first hyphen: a name "A-B" gives filterStart =
                    ' CDate("A") and filterEnd = CDate("B"). CDate parses with the current
                    ' culture. With no hyphen, InStr returns 0 and Strings.Left receives -1, which
                    ' throws.
                    If vmifRow("Local_File_Path").ToString = "From Database" Then

                        vmifGUID = GuidHelper.ObjectToGuid(vmifRow("GUID"))

                        'get the date filter from the name of the file
                        Dim FileName = StringManip.ObjectToCStr(vmifRow("File_Name"))
                        'find the hyphen
                        Dim iHyphen As Integer = InStr(FileName, "-")
                        filterStart = CDate(Strings.Left(FileName, iHyphen - 1))
                        filterEnd = CDate(Mid(FileName, iHyphen + 1))
                        Exit For

                    End If
                Next

            Else
                For Each vmifRow As DataRow In m_treeVendorMediaImportFiles.PrimaryBand.PrimaryDataTable.Rows
                    If vmifRow("Local_File_Path").ToString = "From Database" Then
                        Output = True
                        Exit For
                    End If
                Next
            End If

        Else
            ' Only an empty list resets the active-call fields. When rows exist without a "From
            ' Database" entry, they keep whatever they last held.
            vmifGUID = Guid.Empty
            filterStart = Now()
            filterEnd = Now()
        End If

        Return Output

    End Function

#End Region

#Region "Import Now Logic"

    ''' <summary>
    ''' Uploads the listed files. The completion events either reload the form or just release the
    ''' busy flag.
    ''' </summary>
    Friend Sub ImportNow()

        If ShowMessageIfBusy(False) Then Exit Sub

        IsBusy = True
        Dim uploadFilesFromInvoice As VendorMediaUICode.UploadFilesFromInvoice = New VendorMediaUICode.UploadFilesFromInvoice

        'ok to upload
        Dim BillDistributionFolderFromLORVEBEX = SystemSetting.LoadStandard.GetString("Bill Distribution Folder Path from LORVEBEX")

        'add handler for completions
        AddHandler uploadFilesFromInvoice.UploadFilesCompleted, AddressOf FileOperationCompleted
        AddHandler uploadFilesFromInvoice.UploadFilesNotCompleted, AddressOf FileOperationNotCompleted

        If String.IsNullOrEmpty(BillDistributionFolderFromLORVEBEX) Then
            ' A copy of the table is passed so the loop over files is unaffected if the grid
            ' reloads meanwhile. With no LORVEBEX folder setting, the async upload runs; otherwise raw
            ' files are uploaded with this form as owner.
            uploadFilesFromInvoice.UploadFilesFromInvoiceAsync(m_treeVendorMediaImportFiles.PrimaryBand.PrimaryDataTable.Copy)
        Else
            ' The form is passed as the owner for the raw file upload.
            uploadFilesFromInvoice.UploadRawFilesFromInvoice(Me, m_treeVendorMediaImportFiles.PrimaryBand.PrimaryDataTable.Copy)
        End If

        ObjectHelper.DestroyObject(uploadFilesFromInvoice)

    End Sub

#End Region

#Region "Rollback All Files"

    ''' <summary>
    ''' Uses the rollback form of the busy check, so an upload flag that is no longer backed by an
    ''' upload in progress does not stop it.
    ''' </summary>
    Friend Sub RollbackAllFiles()

        If ShowMessageIfBusy(onRollback:=True) Then Exit Sub

        IsBusy = True

        Dim rollbackFile As VendorMediaUICode.RollbackFile = New VendorMediaUICode.RollbackFile

        'add handler for completions
        AddHandler rollbackFile.RollbackCompleted, AddressOf FileOperationCompleted

        'Copy of the datatable to avoid error "There is no row at position 0", from really minute delay of the loop of force stop.
        rollbackFile.RollBackAllFiles(m_treeVendorMediaImportFiles.PrimaryBand.PrimaryDataTable.Copy)

    End Sub

#End Region

#Region "Rollback One File"

    ''' <summary>
    ''' Rolls back only the active row of the import file list.
    ''' </summary>
    Friend Sub RollbackSelectedFile()

        If ShowMessageIfBusy(onRollback:=True) Then Exit Sub

        ' The busy flag is raised before the selection check and cleared again when nothing is
        ' selected.
        IsBusy = True

        Dim rowManager = m_treeVendorMediaImportFiles.ActiveRowManager
        If rowManager Is Nothing Then

            DisplayMessage.Show("Please select a file to rollback and try again.", "No file selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            IsBusy = False
            Return

        End If

        Dim rollbackFile As VendorMediaUICode.RollbackFile = New VendorMediaUICode.RollbackFile

        'add handler for completions
        AddHandler rollbackFile.RollbackCompleted, AddressOf FileOperationCompleted

        ' The row handed over is the live data row, not a copy like the one the all-files
        ' operations receive.
        rollbackFile.RollBackSingleFile(rowManager.RelatedDataRow)

    End Sub

#End Region

#Region "Retry Failed Imports"

    ''' <summary>
    ''' Retries failed imports, except when an active-call import record is present.
    ''' </summary>
    Friend Sub RetryFailedImports()

        If ShowMessageIfBusy(False) Then Exit Sub

        IsBusy = True

        'Process true logic according on the attempt, if there is a vmif exist
        If DoesVendorInvoiceImportFileExist(isActiveCallImport:=False) Then

            DisplayMessage.Show("Reason for upload and import discrepency could be call types that are not allowed to bill has changed.", "Cannot retry failed active calls imports.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            IsBusy = False

        Else

            Dim retryFailedImport As VendorMediaUICode.RetryFailedImport = New VendorMediaUICode.RetryFailedImport

            'add handler for completions
            AddHandler retryFailedImport.RetryCompleted, AddressOf FileOperationCompleted

            'Copy of the datatable to avoid error "There is no row at position 0", from really minute delay of the loop of force stop.
            retryFailedImport.RetryAllFiles(m_treeVendorMediaImportFiles.PrimaryBand.PrimaryDataTable.Copy)

        End If

    End Sub

#End Region

#End Region

#Region "Foreign Currency"

    ''' <summary>
    ''' Snapshot of the invoice fields used in the currency logic, taken fresh by GetInvoiceInfo on
    ''' each grid event. The update helpers also write new totals into it, so later steps in the
    ''' same event see them.
    ''' </summary>
    Private Class InvoiceInfo
        Public Property ExchangeRateGuid As Guid
        Public Property InvoiceDate As DateTime?
        'we need to locally track these between fields to avoid constant round-trips and recalculations
        Public Property ForeignCurrencyValue As Decimal?
        Public Property SystemCurrencyValue As Decimal?
    End Class

    Private Function GetRateManager() As CurrencyExchangeRate.AllRateManager

        ' The rate manager is carried in the invoice model's HashTable under
        ' "CurrencyExchangeRateMain". The CType cast throws if that entry holds another type.
        Return CType(amcInvoice.ModelState.HashTable("CurrencyExchangeRateMain"), CurrencyExchangeRate.AllRateManager)

    End Function

    Private Function GetInvoiceInfo() As InvoiceInfo
        Dim invoiceInfo As New InvoiceInfo
        invoiceInfo.ExchangeRateGuid = GuidHelper.ObjectToGuid(Me("CurrencyExchangeRateMainGUID", True, False))
        invoiceInfo.InvoiceDate = ConvHelper.TryDate(Me("Invoice_Date", True, False))
        ' Both totals are rounded to two places and written back, so every snapshot also
        ' normalises the cells. Math.Round on Decimal rounds half to even: 12.345 becomes 12.34
        ' and 12.355 becomes 12.36.
        invoiceInfo.ForeignCurrencyValue = Math.Round(ConvHelper.TryDecimal(Me("Foreign_Currency_Total_Invoice_Amount", True, False), Decimal.Zero), 2)
        Me("Foreign_Currency_Total_Invoice_Amount", True, False) = invoiceInfo.ForeignCurrencyValue.Value
        invoiceInfo.SystemCurrencyValue = Math.Round(ConvHelper.TryDecimal(Me("Total_Invoice_Amount", True, False), Decimal.Zero), 2)
        Me("Total_Invoice_Amount", True, False) = invoiceInfo.SystemCurrencyValue.Value
        Return invoiceInfo
    End Function

    ''' <summary>
    ''' Keeps the invoice totals consistent after any cell edit: it strips times from dates,
    ''' reformats the foreign column when the rate changes, then derives one total from the other.
    ''' </summary>
    Private Sub amcInvoice_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcInvoice.GridAfterCellUpdate

        Dim info = GetInvoiceInfo()
        Dim colName = e.Cell.Column.Key

        ' This runs before the checks below, so conversions use the date-only invoice date stored
        ' back into info.
        ScrubTimeOffDate(colName, info)


#Region "Logic for changing of the currency exchange rate"

        If colName = "CurrencyExchangeRateMainGUID" Then

            UpdateForeignCurrencyFormat(info)

            ' Clearing the exchange rate zeroes the foreign total. The snapshot still holds the
            ' old value, but the empty-rate return below stops it from being used.
            If info.ExchangeRateGuid = Guid.Empty AndAlso info.ForeignCurrencyValue.HasValue Then
                Me("Foreign_Currency_Total_Invoice_Amount", True, False) = 0
            End If

        End If

#End Region

        ' Both conversions need a rate and an invoice date, so without either one the totals are
        ' left as typed.
        If info.ExchangeRateGuid = Guid.Empty Then Return

        If Not info.InvoiceDate.HasValue Then Return

        Select Case colName
            Case "Foreign_Currency_Total_Invoice_Amount"

                UpdateSystemCurrencyFromForeign(info)

            Case "Total_Invoice_Amount"

                UpdateForeignCurrencyFromSystem(info)

            ' A new date or rate changes the conversion. With both totals present the user picks
            ' which one to recompute; with only one present the other is derived from it.
            Case "Invoice_Date",
                 "CurrencyExchangeRateMainGUID"

                If info.SystemCurrencyValue.HasValue AndAlso info.ForeignCurrencyValue.HasValue Then
                    ManagePromptSelectCurrencyToChange(info)
                Else
                    If info.SystemCurrencyValue.HasValue Then
                        UpdateForeignCurrencyFromSystem(info)
                    ElseIf info.ForeignCurrencyValue.HasValue Then
                        UpdateSystemCurrencyFromForeign(info)
                    Else
                        Return
                    End If
                End If

            Case Else
                ' do nothing

        End Select

    End Sub

    ''' <summary>
    ''' A change of VendorGUID also scrubs both dates, in addition to edits of the date columns
    ''' themselves.
    ''' </summary>
    Private Sub ScrubTimeOffDate(colName As String, info As InvoiceInfo)
        'Time are sent from the model. This line of code is to erase it.
        If colName = "Invoice_Date" OrElse colName = "VendorGUID" Then
            If info.InvoiceDate.HasValue Then
                Dim vbInvoice_Date As Date = info.InvoiceDate.Value
                ' info is updated as well as the cell, because the conversions read InvoiceDate
                ' from info.
                info.InvoiceDate = vbInvoice_Date.Date
                Me("Invoice_Date", True, False) = vbInvoice_Date.Date
            End If
        End If

        'Time are sent from the model. This line of code is to erase it.
        If colName = "Payment_Due_Date" OrElse colName = "VendorGUID" Then
            Dim nulInvoice_Date As DateTime? = ConvHelper.TryDate(Me("Payment_Due_Date", True, False))
            If nulInvoice_Date.HasValue Then
                Dim vbInvoice_Date As Date = nulInvoice_Date.Value
                Me("Payment_Due_Date", True, False) = vbInvoice_Date.Date
            End If
        End If
    End Sub

    ''' <summary>
    ''' The answer is matched against the option captions built here. Any other result, including
    ''' the clear option, empties the foreign total and sets the system total to 0.
    ''' </summary>
    Private Sub ManagePromptSelectCurrencyToChange(info As InvoiceInfo)

        Using frm As New FrmOptionSet

            Dim clearAllTotals = "Clear all totals"
            Dim updateForeignCurrency = "Update " & GetFieldCaption("Foreign_Currency_Total_Invoice_Amount")
            Dim updateSystemCurrency = "Update " & GetFieldCaption("Total_Invoice_Amount")
            Dim answer = frm.ShowSelectOption(Me, {clearAllTotals, updateForeignCurrency, updateSystemCurrency})

            Select Case answer
                Case updateForeignCurrency
                    UpdateForeignCurrencyFromSystem(info)
                Case updateSystemCurrency
                    UpdateSystemCurrencyFromForeign(info)
                Case Else
                    Me("Foreign_Currency_Total_Invoice_Amount", True, False) = DBNull.Value
                    Me("Total_Invoice_Amount", True, False) = 0
            End Select

        End Using

    End Sub

    Private Sub UpdateForeignCurrencyFormat(info As InvoiceInfo)

        Try

            ' With no rate selected, the column formats are left as they were.
            If info.ExchangeRateGuid = Guid.Empty Then Return

            Dim rateManager = GetRateManager()
            Dim exchangeRateInfo = rateManager.GetExchangeRateInfo(info.ExchangeRateGuid)
            ' The culture comes from the selected exchange rate, so the "C" format applied below
            ' shows that currency's symbol and conventions.
            Dim cultureInfo = exchangeRateInfo.GetCultureInfo()

            UpdateForeignCurrencyFormat_UpdateGridColumn(cultureInfo, amcInvoice.UGrid.Rows.Band.Columns("Foreign_Currency_Total_Invoice_Amount"))
            ' The imported call totals grid gets the same culture, so its foreign cost column
            ' matches the invoice's foreign total.
            UpdateForeignCurrencyFormat_UpdateGridColumn(cultureInfo, amcImportedCallTotals.UGrid.Rows.Band.Columns(Schema.View.VendorInvoiceImportedCallTotals.Fields.Total_Foreign_Currency_Cost.ToString()))

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("Cannot set currency format", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Private Sub UpdateForeignCurrencyFormat_UpdateGridColumn(culture As Globalization.CultureInfo, gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn)
        gridCol.FormatInfo = culture
        gridCol.Format = "C"
    End Sub

    Private Function GetFieldCaption(fieldName As String) As String
        Dim dcField = amcInvoice.DisplayTable.Columns(fieldName)
        ' Asterisks are removed from the caption and the result is trimmed, so "Total Invoice
        ' Amount *" becomes "Total Invoice Amount" in the prompt text.
        Return Replace(dcField.Caption, "*", "").Trim()
    End Function

    ''' <summary>
    ''' Callers reach this only after checking that an exchange rate and an invoice date are set,
    ''' and InvoiceDate.Value relies on that check.
    ''' </summary>
    Private Sub UpdateForeignCurrencyFromSystem(info As InvoiceInfo)

        Dim rateManager = GetRateManager()

        If Not info.SystemCurrencyValue.HasValue Then Return

        ' The effective date is set to the invoice date before converting. The result is rounded
        ' to two places and stored both in info and in the cell.
        rateManager.EffectiveDate = info.InvoiceDate.Value
        info.ForeignCurrencyValue = Math.Round(rateManager.ConvertSystemCurrencyToForeign(info.ExchangeRateGuid, info.SystemCurrencyValue.Value), 2)
        Me("Foreign_Currency_Total_Invoice_Amount", True, False) = info.ForeignCurrencyValue.Value
    End Sub

    Private Sub UpdateSystemCurrencyFromForeign(info As InvoiceInfo)

        Dim rateManager = GetRateManager()

        ' Mirror of UpdateForeignCurrencyFromSystem, converting in the other direction and writing
        ' to Total_Invoice_Amount.
        If Not info.ForeignCurrencyValue.HasValue Then Return

        rateManager.EffectiveDate = info.InvoiceDate.Value
        info.SystemCurrencyValue = Math.Round(rateManager.ConvertForeignCurrencyToSystem(info.ExchangeRateGuid, info.ForeignCurrencyValue.Value), 2)
        Me("Total_Invoice_Amount", True, False) = info.SystemCurrencyValue.Value

    End Sub

    Private Sub amcInvoice_GridBeforeCellActivate(sender As Object, e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles amcInvoice.GridBeforeCellActivate

        ' no modifications to billed discrepancies
        If HasBilledDiscrepancies Then
            e.Cancel = True
            Return
        End If

        ' The foreign total can be entered only once an exchange rate is chosen. Taking the
        ' snapshot here also rewrites both totals rounded to two places.
        If e.Cell.Column.Key = "Foreign_Currency_Total_Invoice_Amount" Then
            Dim info = GetInvoiceInfo()
            If info.ExchangeRateGuid = Guid.Empty Then
                e.Cancel = True
            End If
        End If

    End Sub
#End Region

#Region "Notes"

    ''' <summary>
    ''' Replaced on every reload by LoadNotes. SaveDetails_AfterSave sets its IsNewRecord to False
    ''' after a save.
    ''' </summary>
    Private Property NoteHelper As UIHelper.Note.NoteManager

    Private Sub LoadNotes()
        ' The previous manager is disposed before a new one is bound to the same note control,
        ' which keeps repeated reloads from stacking managers.
        ObjectHelper.DisposeExistingObject(NoteHelper)
        NoteHelper = New UIHelper.Note.NoteManager(NoteManagerControl1, amcDetails.TableName)
        ' The note manager uses the details table name with the current record GUID, and
        ' IsNewRecord tells it whether the record has been saved yet.
        NoteHelper.LoadNotesAsync(GuidFieldValue, IsNewRecord)
    End Sub

#End Region

End Class
