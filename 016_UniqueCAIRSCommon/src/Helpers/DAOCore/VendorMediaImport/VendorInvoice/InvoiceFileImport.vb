' Runs the vendor invoice import. ImportAllFilesForCES loads rates and billing info and opens the
' shared update commands and log, then ImportAllData_DoWork picks every import-file row in either
' of two ready statuses and hands each to ImportSingleFile. ImportSingleFile marks the file
' Importing, runs ProcessSingleFile, then saves Completed or Failed; that save also persists the
' counts, costs and import date set on the file DTO during processing. ProcessSingleFile either
' spreads invoice cost over active call records for a date range taken from the file name, or
' feeds each raw row from the database, an XLSX sheet or a text file into an IImportType, flushing
' it in blocks. Progress, UpdateFileCommand and UpdateInvoiceCommand are set only while
' ImportAllFilesForCES runs, and RecordCount and ImportType are instance state carried from file
' to file. The Rollback region builds SQL that removes or unlinks a file's unbilled data and
' refuses when billed data exists.
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Exceptions
Imports System.IO
Imports System.Data.Common
Imports Unique.Framework.SystemSetting
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.CurrencyExchangeRate
Imports Unique.DataFile
Imports Unique.DataFile.XLSX.Reader
Imports Unique.Meta.Process
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Framework.Security.Model
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.Helpers.DAOCore.VendorMediaImport.Template

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
''' <summary>
''' Disposable: the constructor creates the row-status and invoice-load commands and DoDispose
''' releases them, so an instance belongs in a Using block, as the active-call rollback path does.
''' </summary>
Public Class InvoiceFileImport
    Inherits Utilities.BaseClass.DisposableBase


#Region "Properties"

    ''' <summary>
    ''' Set only inside ImportAllFilesForCES and Nothing otherwise; every progress message in the
    ''' processing methods depends on it being set.
    ''' </summary>
    Private Property Progress As ServiceLogHelper

    ''' <summary>
    ''' Borrowed from the Using block in ImportAllFilesForCES; each Update call writes the whole
    ''' file DTO, so status, counts, costs and dates go to the database together.
    ''' </summary>
    Private Property UpdateFileCommand As StandardUpdate(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
    ''' <summary>
    ''' Loaded once per run; GetInvoiceAndFileInfo takes exchange-rate info from it, so it must be
    ''' loaded before any file is processed.
    ''' </summary>
    Private Property AllRates As AllRateManager
    ''' <summary>
    ''' Used only on the active-call path to write back recalculated invoice totals.
    ''' </summary>
    Private Property UpdateInvoiceCommand As StandardUpdate(Of DTO.Table.VendorInvoice.DTOBasic)
    ''' <summary>
    ''' Loaded once per run and copied into each InvoiceAndFile built by GetInvoiceAndFileInfo.
    ''' </summary>
    Private Property DynamicInfo As DynamicBillingInfo
    ''' <summary>
    ''' Caller's privileges, stored here so GetInvoiceAndFileInfo can pass them to every file's
    ''' InvoiceAndFile.
    ''' </summary>
    Private Property UserPrivs As UserPrivileges
    ''' <summary>
    ''' Holds the current file's progress text so ManageRecordIncrementActions can repeat it when it
    ''' logs failed-record counts.
    ''' </summary>
    Private m_currentProgressInfo As String
    ''' <summary>
    ''' Created in the constructor; marks raw database rows as imported, failed or skipped during
    ''' the database-row path.
    ''' </summary>
    Private CmdUpdateRowStatus As DAOUpdateRowStatus
    ''' <summary>
    ''' Created in the constructor and reused to load each file's invoice.
    ''' </summary>
    Private CmdLoadInvoice As StandardLoadSingle(Of DTO.Table.VendorInvoice.DTOBasic)

#End Region

    ''' <summary>
    ''' Commands are created here rather than per file so one instance can process many files; they
    ''' live until DoDispose.
    ''' </summary>
    Public Sub New()
        Initialize()
    End Sub

#Region "Methods"

    ''' <summary>
    ''' Entry point to import files. Filters for files to import and loops
    ''' through them.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ImportAllFilesForCES(p_modelState As Utilities.ModelState, p_userPrivs As UserPrivileges)

        ' Privileges, rates and billing info are loaded once and shared by every file in this run.
        UserPrivs = p_userPrivs
        AllRates = AllRateManager.Load()
        DynamicInfo = DynamicBillingInfo.Load()
        ' Both update commands are disposed when this method ends, so the properties pointing at
        ' them are only usable while ImportAllData_DoWork runs.
        Using commandUpdateFile As New StandardUpdate(Of DTO.Table.VendorInvoiceImportFile.DTOBasic),
            commandUpdateInvoice As New StandardUpdate(Of DTO.Table.VendorInvoice.DTOBasic)

            ' The log helper is assigned to Progress before any processing because every later
            ' method reports through it.
            Using logHelper = New ServiceLogHelper(p_modelState, Nothing, True)
                Me.Progress = logHelper
                Me.UpdateFileCommand = commandUpdateFile
                Me.UpdateInvoiceCommand = commandUpdateInvoice
                ' If this throws, the three clearing lines below are skipped, but the Using blocks
                ' still dispose the commands and log helper.
                ImportAllData_DoWork(p_modelState)
                Me.UpdateFileCommand = Nothing
                Me.UpdateInvoiceCommand = Nothing
                Me.Progress = Nothing
            End Using

        End Using
    End Sub


    ''' <summary>
    ''' Imports all data.
    ''' </summary>
    ''' <param name="p_modelState">The model state.</param>
    ''' <remarks></remarks>
    Private Sub ImportAllData_DoWork(p_modelState As Utilities.ModelState)

        'Get list of files with VendorInvoiceImportFile.Status = Loaded(2)
        Dim filesToProcess As IEnumerable(Of DTO.Table.VendorInvoiceImportFile.DTOBasic) = GetFilesReadyToImport()
        ' One-based counter used only for the progress message.
        Dim countFile As Integer = 0
        ' Total is taken once before the loop, so the message reads as, for example, "Importing
        ' file 3 of 10:  a.csv".
        Dim totalFileCount As Integer = filesToProcess.Count

        For Each file As DTO.Table.VendorInvoiceImportFile.DTOBasic In filesToProcess
            ' Called once per file before its import begins, so any pause or shutdown check
            ' happens between files.
            DbPause.CheckPauseOrShutdown()
            countFile = countFile + 1
            m_currentProgressInfo = "Importing file " & countFile.ToString & " of " & totalFileCount & ":  " & file.FileName
            Me.Progress.UpdateMessage(m_currentProgressInfo, DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            ' ImportSingleFile catches processing errors itself, so a failing file does not end
            ' this loop; an error from its status updates outside that Try does.
            ImportSingleFile(file)
        Next
    End Sub

    ''' <summary>
    ''' Imports one invoice file by attempting to process each row contained 
    ''' in the file.
    ''' </summary>
    ''' <param name="file">VendorInvoiceImportFile row to process</param>
    ''' <remarks></remarks>
    Private Sub ImportSingleFile(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        ' The incoming status must be read before it is overwritten with Importing below; a file
        ' ready for failure re-import is routed to the stored-raw-row path without a header skip.
        Dim rawFileFailures As Boolean = False

        If file.Status = DTO.Table.VendorInvoiceImportFile.Status.Ready_To_Import_Failures Then
            rawFileFailures = True
        End If

        ' Saved before the Try, so the file shows as Importing while it is processed; a failure of
        ' this save is not caught here.
        Me.UpdateFileWithNewStatus(file, DTO.Table.VendorInvoiceImportFile.Status.Importing)

        Try

            ' Completed is saved only when ProcessSingleFile returns normally; this save also
            ' writes the counts it set on the file.
            Me.ProcessSingleFile(file, rawFileFailures)
            Me.UpdateFileWithNewStatus(file, DTO.Table.VendorInvoiceImportFile.Status.Completed)
        Catch ex As Exception

            ' Any exception from processing is logged with the file name and the file is saved as
            ' Failed instead of being retried in this run.
            Progress.UpdateFailureMessage(ex, "ImportSingleFile_DoImport", "Could not import the file, " & file.FileName)

            Me.UpdateFileWithNewStatus(file, DTO.Table.VendorInvoiceImportFile.Status.Failed)
        End Try

        ' When the database-transfer setting is on, the temp rows for this file are deleted
        ' whether the import succeeded or failed.
        If LoadStandard.GetBoolean("Share Files through Database Transfer", False) Then

            DeleteFromCESTemp(file)

        End If

    End Sub

    ''' <summary>
    ''' Deletes the temp-table rows that match both the file's invoice GUID and its file name, so
    ''' other files for the same invoice are kept.
    ''' </summary>
    Private Sub DeleteFromCESTemp(ByVal fileinfo As DTO.Table.VendorInvoiceImportFile.DTOBasic)
        Dim vimtmp As New DTO.Table.VendorInvoiceImportFileCESTemp.SchemaName
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText(vimtmp.TableOrViewName)
        cmd.AddWhereClause()
        cmd.AddSQLExpression(vimtmp.FnVendorInvoiceGUID(False), "=", fileinfo.VendorInvoiceGUID, DbType.Guid)
        cmd.AddAndClause()
        cmd.AddSQLExpression(vimtmp.FnFileName(False), "=", fileinfo.FileName, DbType.String)
        Using updatecmd As DbCommand = cmd.BuildDbCommand(True)
            dao.ExecutionManager.ExecuteNonQuery(updatecmd)
        End Using

    End Sub

    ''' <summary>
    ''' Retrieves a listing of all files that are ready for import or have
    ''' failed the previous import.
    ''' </summary>
    ''' <returns>List of VendorInvocieImportFile rows with status of Loaded(2)
    ''' or UploadFailure(11)</returns>
    ''' <remarks></remarks>
    Private Function GetFilesReadyToImport() As IEnumerable(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)

        ' Query arguments start with their lists created so the search group can be filled below.
        Dim vmifileArgs As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()

        ' OR group, so a file in either of the two statuses below is selected.
        vmifileArgs.SearchGroup = New Utilities.Search.SearchGroup(SearchOperator.OR)
        vmifileArgs.SearchGroup.AddItemToSearch(New Utilities.Search.Item("Status", "=", CByte(DTO.Table.VendorInvoiceImportFile.Status.Ready_For_CES_Process),
                                                DbType.Byte, "", SimpleSqlFunctionType.NONE))
        vmifileArgs.SearchGroup.AddItemToSearch(New Utilities.Search.Item("Status", "=", CByte(DTO.Table.VendorInvoiceImportFile.Status.Ready_To_Import_Failures),
                                                 DbType.Byte, "", SimpleSqlFunctionType.NONE))

        ' Loads every matching file row in one query; the results are enumerated by the caller
        ' after this command is disposed.
        Using cmd As New StandardLoadByCriteria(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)(vmifileArgs)

            Return cmd.LoadAll
        End Using

    End Function

    ''' <summary>
    ''' Updates the status of the row
    ''' </summary>
    ''' <param name="file">File to update</param>
    ''' <param name="newStatus">New status</param>
    ''' <remarks></remarks>
    Private Sub UpdateFileWithNewStatus(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic,
                                        ByVal newStatus As DTO.Table.VendorInvoiceImportFile.Status)

        'Set file status
        file.Status= newStatus
        ' The whole DTO is written, not just the status, so any counts and import date set during
        ' processing are persisted in this same update.
        Me.UpdateFileCommand.Update(file, file)

    End Sub


    ''' <summary>
    ''' Per-file row processor chosen by ImportTypeManager; it stays Nothing on the active-call path
    ''' and is disposed before each new file.
    ''' </summary>
    Private Property ImportType As IImportType

    ''' <summary>
    ''' Conducts the logic of looping through each row int he dataset
    ''' </summary>
    ''' <param name="fileinfo">File ID</param>
    ''' <remarks></remarks>
    Private Sub ProcessSingleFile(ByVal fileinfo As DTO.Table.VendorInvoiceImportFile.DTOBasic, rawFileFailures As Boolean)

        ' Built first so the invoice, template and exchange rate are available to whichever branch
        ' runs below.
        Dim invoiceFile As InvoiceAndFile = Me.GetInvoiceAndFileInfo(fileinfo)

        ' Releases the previous file's import type so its state cannot leak into this file.
        DisposeImportType()

        ' A LocalFilePath of "From Database" marks an active-call file whose name holds a date
        ' range instead of a path.
        Dim activeCallFile As String = fileinfo.LocalFilePath.ToString
        'Check for active call
        If activeCallFile = "From Database" Then
            Dim activeCallIdentifier As String = fileinfo.FileName
            ' Text before the first hyphen is parsed as the start date and text after it as the
            ' end date, using CDate's current-culture rules.
            Dim startPosition As Integer = InStr(activeCallIdentifier, "-")
            ' With no hyphen InStr returns 0 and Left is asked for length -1, which throws before
            ' the Try below, so ImportSingleFile marks the file Failed with no rollback.
            Dim queryStartDate As Date = CDate(Left(activeCallIdentifier, startPosition - 1))
            Dim queryEndDate As Date = CDate(Mid(activeCallIdentifier, startPosition + 1))
            ' Tracks whether the invoice totals are being filled from computed costs, so the Catch
            ' knows to reset them.
            Dim rateMismatchOverride As Boolean = False
            Try


                'Import active call records for the met time limits
                Dim lstFieldOrderInvoice As List(Of Guid) = GetVendorInvoiceImportFileAssociatedFiltersGUID(fileinfo.GUID, DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Site)
                Dim lstFieldOrderItem As List(Of Guid) = GetVendorInvoiceImportFileAssociatedFiltersGUID(fileinfo.GUID, DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Switch)
                Dim lstFieldOrderCodes As List(Of Guid) = GetVendorInvoiceImportFileAssociatedFiltersGUID(fileinfo.GUID, DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.CallType)

                ' Imports the active call records for the date range and filters and returns a
                ' count used below for RecordImportCount.
                Dim activeCallCount As Integer = VendorInvoiceActiveCalls.ImportActiveCalls(fileinfo.GUID, queryStartDate, queryEndDate, lstFieldOrderInvoice,
                                                                                            lstFieldOrderItem, lstFieldOrderCodes)

                'Update the costs for the records with the duration for this period
                If invoiceFile.Invoice.TotalInvoiceAmount = 0 Then
                    rateMismatchOverride = True
                Else
                    ' Per-second rates are the invoice total divided by the summed call duration;
                    ' see GetCostForDuration.
                    Dim activeCallCosts As ActiveCallCosts = GetCostForDuration(invoiceFile)
                    VendorInvoiceActiveCalls.UpdateCosts(fileinfo.GUID, activeCallCosts.m_costPerSec, activeCallCosts.m_foreignCostPerSec, invoiceFile.UseRounding)
                End If


                ' Reads back the summed cost and foreign cost of the calls, whichever way they
                ' were priced.
                Dim activeCostValues As VendorInvoiceActiveCalls.VendorCallCosts = VendorInvoiceActiveCalls.ListCostVendorCalls(fileinfo.GUID)
                ' The returned count is halved before storing; for example 200 returned gives 100
                ' imported records.
                fileinfo.RecordImportCount = activeCallCount / 2
                ' Failures are derived, not counted: 120 uploaded and 100 imported gives 20
                ' failed.
                fileinfo.ImportFailCount = fileinfo.RecordUploadCount - fileinfo.RecordImportCount
                fileinfo.EstimatedTotalCost = activeCostValues.Cost
                fileinfo.EstimatedForeignCurrencyTotalCost = activeCostValues.ForeignCost
                ' Only in the override case does the invoice receive the computed totals;
                ' otherwise the invoice amount stays as entered.
                If rateMismatchOverride Then
                    invoiceFile.Invoice.TotalInvoiceAmount = activeCostValues.Cost
                    invoiceFile.Invoice.ForeignCurrencyTotalInvoiceAmount = activeCostValues.ForeignCost
                    Me.UpdateInvoiceCommand.Update(invoiceFile.Invoice, invoiceFile.Invoice)
                End If


            Catch ex As Exception
                ' On failure the file reports nothing imported and every uploaded record failed.
                fileinfo.RecordImportCount = 0
                fileinfo.ImportFailCount = fileinfo.RecordUploadCount
                ' Reverses the override so the invoice does not keep computed totals from a failed
                ' import.
                If rateMismatchOverride Then
                    invoiceFile.Invoice.TotalInvoiceAmount = 0
                    invoiceFile.Invoice.ForeignCurrencyTotalInvoiceAmount = 0
                    Me.UpdateInvoiceCommand.Update(invoiceFile.Invoice, invoiceFile.Invoice)
                End If
                ' A separate instance performs the rollback so this instance's commands and state
                ' are untouched; Using disposes it immediately after.
                Using mardath As New InvoiceFileImport
                    ' Removes the file's unbilled vendor call records and unlinks its unbilled
                    ' call records.
                    mardath.DoRollback_RemoveUnbilledCallRecordToVendorImportedCallRecord(fileinfo)
                End Using
                ' Rethrown so ImportSingleFile logs it and saves the file as Failed; the counts
                ' set above are saved by that status update.
                Throw New Exception(ex.Message & ", cannot import active call records.", ex)

            Finally

                ' Runs on success and failure; this branch never saves the file itself, so the
                ' date is persisted by the status update in ImportSingleFile.
                fileinfo.ImportDate = Now()

            End Try

        Else


            ' The template is checked before an import type is created from it, so an invalid
            ' template fails the file before any row is read.
            invoiceFile.ValidateTemplate()

            ' Chooses the row processor for this file from its invoice and template.
            Me.ImportType = ImportTypeManager.GetImportTypeManager(invoiceFile)
            ' The counters are made non-null here because ProcessRow and ProcessRow_RawFile read
            ' them with .Value.
            If fileinfo.RecordImportCount Is Nothing Then
                fileinfo.RecordImportCount = 0
            End If
            If fileinfo.EstimatedTotalCost Is Nothing Then
                fileinfo.EstimatedTotalCost = 0
            End If
            ' The failure count restarts at zero on every attempt, while an existing import count
            ' is kept.
            fileinfo.ImportFailCount = 0

            ' An unset setting becomes an empty string, which selects the database-row path below.
            Dim cesUploadFolderPath = StringManip.ObjectToCStr(LoadStandard.GetString("Bill Distribution Folder Path from LORVEBEX"))


            ' Raw rows are already stored in the database for this file, so they are read from
            ' there with the header check applied.
            If String.IsNullOrEmpty(cesUploadFolderPath) Then

                'database to database upload
                Me.ProcessSingleFile_FromDatabase(invoiceFile, False)

            Else

                ' A failure re-import reads the stored raw rows and passes True to skip the header
                ' check.
                If rawFileFailures Then


                    Dim p_invoiceFile As InvoiceAndFile = invoiceFile

                    'database to database upload but the raw file is found in the database
                    Me.ProcessSingleFile_FromDatabase(p_invoiceFile, True)

                Else

                    ' Otherwise the raw file is read from the shared folder; that path takes its
                    ' folder from a different setting key than the one tested above.
                    Me.ProcessSingleFile_FromFile(invoiceFile)

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Used when files are transferred directly to the database. This method
    ''' loops through these raw files and simultaneously processes and imports
    ''' them.
    ''' </summary>
    ''' <param name="thisFileInfo">File ID</param>
    ''' <remarks></remarks>
    Private Sub ProcessSingleFile_FromDatabase(ByVal thisFileInfo As InvoiceAndFile,
                                               ByVal skipHeaderCheck As Boolean)

        ' Block size comes from settings with 10000 as fallback and is raised to at least 1000, so
        ' a setting of 500 becomes 1000.
        Dim blockSize As Integer = Utilities.ConvHelper.TryInteger(LoadStandard.GetString("Bulk Insert Block Size"), 10000)
        If blockSize < 1000 Then
            blockSize = 1000
        End If

        ' Timing is logged for the read phase and again for the final insert.
        Dim watch As Stopwatch = New Stopwatch()
        watch.Start()

        ' Iterates this file's stored raw rows by file GUID and is disposed when the loop and
        ' final insert finish.
        Using cmdProcessRow As New RawDataRowManager(thisFileInfo.File.GUID)

            ' The header check is skipped on a failure re-import because the header row was
            ' handled on the first attempt.
            If Not skipHeaderCheck Then

                Me.ManageSkipHeader(cmdProcessRow, thisFileInfo)

            End If

            'Loop while cmdProcessRow.MoveNext returns true
            While cmdProcessRow.MoveNext()

                'Process record
                Me.ProcessRow(cmdProcessRow.Current, thisFileInfo)

                ' Manage progress
                Me.ManageRecordIncrementActions(thisFileInfo, blockSize, watch)

            End While

            ' Reports how long the last partial block took to read, then times the final insert
            ' separately.
            watch.Stop()
            Me.Progress.UpdateMessage("Final records read: " & (watch.ElapsedMilliseconds / 1000) & "sec.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            watch.Restart()

            'Bulk insert for remaining rows
            Me.ImportType.ProcessCurrentBlock()

            ' Runs after the last block is processed so the file's total cost includes every row.
            ImportType.SetFileTotalImportCost()

            'Insert VendorInvoiceImportFile row
            Me.UpdateFileCommand.Update(thisFileInfo.File, thisFileInfo.File)

            ' Final file counts and cost have been written; the time logged covers the last block
            ' plus the file update.
            watch.Stop()

            Me.Progress.UpdateMessage("Inserted final block: " & (watch.ElapsedMilliseconds / 1000) & "sec.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

        End Using


    End Sub

    ''' <summary>
    ''' The folder and MutualImportPath are joined by plain concatenation, then Path.Combine adds
    ''' the file name; for example folder "C:\in", path "\sub" and name "a.csv" give
    ''' "C:\in\sub\a.csv".
    ''' </summary>
    Private Function FullPathAndFileName(ByVal cesUploadFolderPath As String,
                                         ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic) As String

        Return Path.Combine(cesUploadFolderPath & file.MutualImportPath, file.FileName)

    End Function

    ''' <summary>
    ''' Used when files are transferred in files from CES to a network location. This method
    ''' loops through these raw files and simultaneously processes and imports
    ''' them.
    ''' </summary>
    ''' <param name="thisFileInfo">File ID</param>
    ''' <remarks></remarks>
    Private Sub ProcessSingleFile_FromFile(ByVal thisFileInfo As InvoiceAndFile)

        ' With database transfer on, stored file contents are written to disk first so the readers
        ' below can open them.
        If LoadStandard.GetBoolean("Share Files through Database Transfer", False) Then
            Me.MoveFileDataFromCESTempToFile()
        End If

        ' Same folder setting that MoveFileDataFromCESTempToFile writes into, so the readers find
        ' the written files.
        Dim cesUploadFolderPath = StringManip.ObjectToCStr(LoadStandard.GetString("Bill Distribution Folder Path from CES"))

        ' XLSX templates need the sheet reader; every other media type is read as text lines.
        If thisFileInfo.TemplateManager.Template.MediaType = DTO.Table.VendorMediaImportTemplate.MediaType.XLSX Then

            Me.ProcessSingleFile_UploadRawRows_XLSX(cesUploadFolderPath, thisFileInfo)

        Else
            Me.ProcessSingleFile_UploadRawRows_Other(cesUploadFolderPath, thisFileInfo)

        End If
    End Sub

    ''' <summary>
    ''' Loads every temp row with no criteria, so files for other invoices are also written to disk
    ''' in this call.
    ''' </summary>
    Private Sub MoveFileDataFromCESTempToFile()

        Dim tempList As List(Of DTO.Table.VendorInvoiceImportFileCESTemp.DTOBasic)
        Dim idList As List(Of Guid)

        Using cmd As New StandardLoadByCriteria(Of DTO.Table.VendorInvoiceImportFileCESTemp.DTOBasic)()

            tempList = cmd.LoadAll

            ' Each temp row's GUID is collected and its data written to a file in turn.
            If tempList.Any Then
                idList = New List(Of Guid)
                For Each tmp As DTO.Table.VendorInvoiceImportFileCESTemp.DTOBasic In tempList
                    idList.Add(tmp.GUID)
                    Me.MoveFileDataFromCESTempToFile_SingleDTO(tmp)
                Next
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Writes one temp row's stored bytes to the shared folder so it can be read like an uploaded
    ''' file.
    ''' </summary>
    Private Sub MoveFileDataFromCESTempToFile_SingleDTO(ByVal dtoCESTemp As DTO.Table.VendorInvoiceImportFileCESTemp.DTOBasic)

        Dim cesUploadFolderPath = StringManip.ObjectToCStr(LoadStandard.GetString("Bill Distribution Folder Path from CES"))
        ' Built by plain concatenation, so any separators must already be present in the folder,
        ' MutualImportPath and name.
        Dim fullFileName As String = cesUploadFolderPath + dtoCESTemp.MutualImportPath + dtoCESTemp.FileName
        Dim fs As IO.FileStream = Nothing
        ' FileNotFoundException derives from IOException, so its handler has to come first to be
        ' reached; both are rethrown as InformationMessageException.
        Try

            ' CreateDirectory does nothing if the folder already exists.
            System.IO.Directory.CreateDirectory(cesUploadFolderPath + dtoCESTemp.MutualImportPath)
            ' File.Create overwrites any existing file of the same name.
            fs = System.IO.File.Create(fullFileName)
            ' Writes exactly FileDataSize bytes; a null FileDataSize throws here when .Value is
            ' read.
            fs.Write(dtoCESTemp.FileData, 0, dtoCESTemp.FileDataSize.Value)

        Catch ex As FileNotFoundException

            'File Missing
            Throw New InformationMessageException("File not found " & ex.ToString)

        Catch ex As IOException

            'File locked
            Throw New InformationMessageException("Exception while writing file " & ex.ToString)

        Finally

            ' The stream is closed in Finally so it is released on both paths; a close error
            ' replaces any earlier exception.
            Try

                If fs IsNot Nothing Then
                    fs.Close()
                End If

            Catch ex As IOException

                'File locked
                Throw New InformationMessageException("Error while closing stream: " & ex.ToString)

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Uploads this file to the vendor invoice import file table.
    ''' </summary>
    ''' <param name="cesUploadFolderPath">The ces upload folder path.</param>
    ''' <param name="thisFileInfo">The this file info.</param>
    ''' <returns>System.Boolean.</returns>
    ''' <remarks></remarks>
    Private Function ProcessSingleFile_UploadRawRows_XLSX(ByVal cesUploadFolderPath As String,
                                                          ByVal thisFileInfo As InvoiceAndFile) As Boolean

        ' Same clamp as the database path: at least 1000, default 10000.
        Dim blockSize As Integer = Utilities.ConvHelper.TryInteger(LoadStandard.GetString("Bulk Insert Block Size"), 10000)

        If blockSize < 1000 Then
            blockSize = 1000
        End If

        Dim watch As Stopwatch = New Stopwatch()
        watch.Start()

        ' Local copy so the template flag is untouched when the header is consumed.
        Dim hasHeaderRow As Boolean = thisFileInfo.TemplateManager.Template.FileHasHeader

        ' Opens the file under the folder path and MutualImportPath, then reads the sheet the
        ' template names.
        Using readXLSX As New XLSXReader(Me.FullPathAndFileName(cesUploadFolderPath, thisFileInfo.File))

            readXLSX.Open(thisFileInfo.TemplateManager.Template.SheetNumber)

            ' Failed lines are collected in memory for the whole file and written only after
            ' import finishes.
            Dim lstRows As New List(Of DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)
            Dim value As String

            While readXLSX.NextRow()

                ' Each sheet row comes back as one string that ProcessRow_Data parses like a text
                ' line.
                value = readXLSX.ReadRow()

                'blank row?
                If String.IsNullOrEmpty(value) Then
                    ' The first blank row ends reading, so rows after a gap in the sheet are not
                    ' imported.
                    Exit While
                End If

                'any header...
                If hasHeaderRow Then
                    ' Only the first row is treated as a header; it is neither counted nor passed
                    ' to ManageRecordIncrementActions.
                    hasHeaderRow = False
                Else
                    ' Success raises RecordImportCount; failure raises ImportFailCount and adds
                    ' the line to lstRows.
                    Me.ProcessRow_RawFile(value, thisFileInfo, lstRows)

                    ' Manage progress
                    Me.ManageRecordIncrementActions(thisFileInfo, blockSize, watch)
                End If

            End While

            ' The last partial block is processed after the loop, then cost totals and the file
            ' row are saved.
            watch.Stop()
            Me.Progress.UpdateMessage("Final records read: " & (watch.ElapsedMilliseconds / 1000) & "sec.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            watch.Restart()

            'Bulk insert for remaining rows
            Me.ImportType.ProcessCurrentBlock()

            ' Set after the final block so every row's cost is included.
            ImportType.SetFileTotalImportCost()

            'Insert VendorInvoiceImportFile row
            Me.UpdateFileCommand.Update(thisFileInfo.File, thisFileInfo.File)

            ' Time logged covers the last block plus the file update.
            watch.Stop()

            Me.Progress.UpdateMessage("Inserted final block: " & (watch.ElapsedMilliseconds / 1000) & "sec.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

            ' Failed raw lines are stored only when at least one row failed, after the file counts
            ' are saved.
            If thisFileInfo.File.ImportFailCount > 0 Then

                InsertRawDataRows(lstRows)

            End If

        End Using

        ' Always returns True; failures surface as exceptions.
        Return True

    End Function

    ''' <summary>
    ''' Uploads this file to the vendor invoice import file table.
    ''' </summary>
    ''' <param name="cesUploadFolderPath">The ces upload folder path.</param>
    ''' <param name="objArgs">The object args.</param>
    ''' <returns>System.Boolean.</returns>
    ''' <remarks></remarks>
    Private Function ProcessSingleFile_UploadRawRows_Other(ByVal cesUploadFolderPath As String,
                                                           ByVal objArgs As InvoiceAndFile) As Boolean

        ' Same clamp: a setting under 1000 becomes 1000.
        Dim blockSize As Integer = Utilities.ConvHelper.TryInteger(LoadStandard.GetString("Bulk Insert Block Size"), 10000)

        If blockSize < 1000 Then
            blockSize = 1000
        End If

        Dim watch As Stopwatch = New Stopwatch()
        watch.Start()

        ' Local copy so the template flag is untouched when the header is consumed.
        Dim hasHeaderRow As Boolean = objArgs.TemplateManager.Template.FileHasHeader

        Dim value As String

        'Open raw file
        Using sr As New StreamReader(Me.FullPathAndFileName(cesUploadFolderPath, objArgs.File))

            ' Failed lines collected here are written to the raw-row table only after the whole
            ' file is read.
            Dim lstRows As New List(Of DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)

            'Loop through each record
            While True

                ' ReadLine returns Nothing at end of file; an empty line also ends reading, so
                ' lines after a blank line are not imported.
                value = sr.ReadLine()
                If String.IsNullOrEmpty(value) Then
                    Exit While
                End If

                'Does the finle have a header row?
                If hasHeaderRow Then

                    ' Only the first line is dropped as the header and it is not counted in
                    ' progress.
                    hasHeaderRow = False

                Else

                    ' Success raises RecordImportCount; failure raises ImportFailCount and adds
                    ' the line to lstRows.
                    Me.ProcessRow_RawFile(value, objArgs, lstRows)

                    ' Manage progress
                    Me.ManageRecordIncrementActions(objArgs, blockSize, watch)
                End If

            End While

            ' Read phase ends; the last partial block, cost total and file update follow.
            watch.Stop()
            Me.Progress.UpdateMessage("Final records read: " & (watch.ElapsedMilliseconds / 1000) & "sec.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            watch.Restart()

            'Bulk insert for remaining rows
            Me.ImportType.ProcessCurrentBlock()

            ' Runs after the final block so the total covers every line.
            ImportType.SetFileTotalImportCost()

            'Insert VendorInvoiceImportFile row
            Me.UpdateFileCommand.Update(objArgs.File, objArgs.File)

            ' Time logged covers the final block plus the file update.
            watch.Stop()

            Me.Progress.UpdateMessage("Inserted final block: " & (watch.ElapsedMilliseconds / 1000) & "sec.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

            ' Raw failed lines are written only if some failed, after the file counts are saved.
            If objArgs.File.ImportFailCount > 0 Then

                InsertRawDataRows(lstRows)

            End If

        End Using

        ' Always returns True; failures surface as exceptions.
        Return True

    End Function


    ''' <summary>
    ''' Inserts the failed raw lines one at a time with a single insert command.
    ''' </summary>
    Private Sub InsertRawDataRows(ByVal lstRows As List(Of DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic))

        Using cmdInsert As New StandardInsert(Of DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)

            For Each row As DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic In lstRows
                cmdInsert.Insert(row)
            Next

        End Using

    End Sub

    ''' <summary>
    ''' Builds the stored record of a line that failed to import, with its text and the exception
    ''' message.
    ''' </summary>
    Private Function CreateRawDataFailedImportRow(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic,
                                                  ByVal rawLine As String,
                                                  ByVal failedMsg As String) As DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic

        Dim RawRow As New DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic
        'Build DTO for file
        RawRow.GUID = Guid.NewGuid
        RawRow.VendorInvoiceImportFileGUID = file.GUID
        RawRow.ProcessStatus = 2
        ' Called after ImportFailCount is incremented, so RowNumber is the failure's ordinal: the
        ' third failed line gets 3, whatever its position in the file.
        RawRow.RowNumber = file.ImportFailCount
        RawRow.RowData = rawLine
        RawRow.FailureInformationMessage = failedMsg
        Return RawRow

    End Function


#Region "InvoiceFile Filers"

    ''' <summary>
    ''' Returns the associated GUIDs stored for this file and filter type, or an empty list when
    ''' none exist.
    ''' </summary>
    Private Function GetVendorInvoiceImportFileAssociatedFiltersGUID(ByVal vmiFileGUID As Guid, ByVal filterType As DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType) As List(Of Guid)
        Dim result As New List(Of Guid)
        Dim sch As New DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaName
        ' AND group, so a row must match both the file GUID and the filter type.
        Dim args As New Utilities.Search.SearchGroup(SearchOperator.AND)
        args.Items.Add(New Utilities.Search.Item(sch.FnVendorInvoiceImportFileGUID(False), " = ", vmiFileGUID, DbType.Guid, "", SimpleSqlFunctionType.NONE))
        ' The filter type enum is bound as a byte.
        args.Items.Add(New Utilities.Search.Item(sch.FnFilterType(False), " = ", filterType, DbType.Byte, "", SimpleSqlFunctionType.NONE))
        Dim lstAssociations As List(Of DTO.Table.VendorInvoiceImportFileAssociatedFilters.DTOBasic) = CommonQuery(Of DTO.Table.VendorInvoiceImportFileAssociatedFilters.DTOBasic).List(args, False)
        For Each assn As DTO.Table.VendorInvoiceImportFileAssociatedFilters.DTOBasic In lstAssociations
            ' Each association is converted with GuidHelper before being added.
            result.Add(GuidHelper.ObjectToGuid(assn.AssociatedGUID))
        Next
        Return result
    End Function
#End Region


    ''' <summary>
    ''' Gather info from the Invoice and File table.
    ''' </summary>
    ''' <param name="file">The file.</param>
    ''' <returns>ClassArguments.</returns>
    ''' <remarks></remarks>
    Private Function GetInvoiceAndFileInfo(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic) As InvoiceAndFile

        ' Collects everything the import type and the active-call path need for one file.
        Dim result As New InvoiceAndFile

        result.Privileges = UserPrivs
        result.DynamicInfo = Me.DynamicInfo
        result.File = file
        ' The invoice is loaded by the file's invoice GUID with the shared load command.
        result.Invoice = CmdLoadInvoice.ForceLoadDataByGuid(file.VendorInvoiceGUID)
        Dim objIferGUID As System.Guid = result.File.VendorMediaImportTemplateGUID
        ' The template manager is loaded from the file's template GUID; the import type and
        ' readers depend on it.
        result.TemplateManager = Template.VMITemplateManager.Load(objIferGUID)

        ' Read once per file and passed on through the result.
        result.UseEnhancedCustomerCodes = LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)

        ' Exchange-rate info is set only when the invoice names a rate; otherwise ExchangeRate
        ' stays unset.
        Dim thisExchgGUID As Guid? = result.Invoice.CurrencyExchangeRateMainGUID
        If thisExchgGUID IsNot Nothing Then
            result.ExchangeRate = AllRates.GetExchangeRateInfo(thisExchgGUID)
            ' The rate's effective date is taken from the invoice date.
            result.ExchangeRate.EffectiveDate = result.Invoice.InvoiceDate
        End If

        Return result

    End Function

    ''' <summary>
    ''' Spreads the invoice total evenly over the total call duration to give a cost per second in
    ''' local and foreign currency.
    ''' </summary>
    Private Function GetCostForDuration(ByVal invoiceFile As InvoiceAndFile) As ActiveCallCosts

        Dim costs As New ActiveCallCosts()
        ' Reads the summed duration of the file's active calls.
        Dim callCounts As VendorInvoiceActiveCalls.ActiveCallCounts = VendorInvoiceActiveCalls.ListCountActiveCallsByPrjFileGUID(invoiceFile.File.GUID)

        Dim recCount As Integer = callCounts.RecCount
        Dim durationTotal As Double = callCounts.TotalDuration

        ' Zero duration returns zero rates to avoid dividing by zero.
        If durationTotal = 0 Then 'This is checked in the SP as well, but we check here for the binding issue.
            costs.m_costPerSec = 0
            costs.m_foreignCostPerSec = 0
            Return costs
        End If

        ' Invoice 300 over 6000 seconds gives 0.05 per second; a missing or unconvertible amount
        ' counts as 0.
        Dim costPerSec As Decimal = Utilities.ConvHelper.TryDecimal(invoiceFile.Invoice.TotalInvoiceAmount, 0D) / durationTotal
        ' The foreign rate is computed the same way from the foreign-currency invoice total.
        Dim foreignCostPerSec As Decimal = Utilities.ConvHelper.TryDecimal(invoiceFile.Invoice.ForeignCurrencyTotalInvoiceAmount, 0D) / durationTotal
        costs.m_costPerSec = costPerSec
        costs.m_foreignCostPerSec = foreignCostPerSec
        Return costs

    End Function

    ''' <summary>
    '''     Processes a single raw row and records its import status.
    ''' </summary>
    ''' <param name="row">The rawline.</param>
    ''' <remarks></remarks>
    Private Sub ProcessRow(ByVal row As DTORawImportRowForLoad,
                           ByVal thisFileInfo As InvoiceAndFile)
        ' Success counts the row as imported and marks its stored row Imported; any exception
        ' counts it as failed and stores the message on the row, so one bad row never stops the
        ' file.
        Try
            Me.ImportType.ProcessRow(row)
            ' RecordImportCount must be non-null here; ProcessSingleFile sets it to 0 when it is
            ' Nothing.
            thisFileInfo.File.RecordImportCount = thisFileInfo.File.RecordImportCount.Value + 1

            'Set the status of this invoice row to complete
            Me.CmdUpdateRowStatus.SetStatusAsImported(row.GUID)

        Catch ex As Exception
            thisFileInfo.File.ImportFailCount = thisFileInfo.File.ImportFailCount.Value + 1

            'Set the status of this invoice row to failed
            Me.CmdUpdateRowStatus.SetStatusAsFailed(row.GUID, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Text-line counterpart of ProcessRow: failed lines are not written at once but appended to
    ''' lstRows for a later insert.
    ''' </summary>
    Private Sub ProcessRow_RawFile(ByVal rawLine As String,
                                   ByVal thisFileInfo As InvoiceAndFile,
                                   ByVal lstRows As List(Of DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic))

        Try
            Me.ImportType.ProcessRow_Data(rawLine)

            thisFileInfo.File.RecordImportCount = thisFileInfo.File.RecordImportCount.Value + 1

        Catch ex As Exception

            ' Incremented before the raw row is built, so the stored RowNumber is this failure's
            ' ordinal.
            thisFileInfo.File.ImportFailCount = thisFileInfo.File.ImportFailCount.Value + 1
            lstRows.Add(Me.CreateRawDataFailedImportRow(thisFileInfo.File, rawLine, ex.Message))

        End Try

    End Sub

    ''' <summary>
    ''' Counts processed records for this instance and is never reset between files, so block
    ''' boundaries in a later file continue from the earlier count.
    ''' </summary>
    Private Property RecordCount As Integer = 0

    ''' <summary>
    ''' Increases the record count by one and manages progress reporting and
    ''' inserting records.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ManageRecordIncrementActions(ByVal thisFileInfo As InvoiceAndFile, ByVal blockSize As Integer, ByVal stopwatch As Stopwatch)
        ' Progress is reported every tenth of a block and a block is flushed every blockSize
        ' records.
        Me.RecordCount += 1

        ' blockSize is at least 1000, so the divisor is at least 100; with 10000 progress is
        ' reported every 1000 records.
        If Me.RecordCount Mod Math.Truncate(blockSize / 10) = 0 Then
            Me.Progress.UpdateCurrentRecord(Me.RecordCount, False)

            ' A block flushes only when RecordCount is a multiple of both the progress interval
            ' and blockSize; with 10000 that is every 10000 records.
            If Me.RecordCount Mod blockSize = 0 Then

                'Insert block of rows
                stopwatch.[Stop]()
                ' Logs read time for the block, then restarts the watch to time the insert.
                Me.Progress.UpdateMessage(Me.RecordCount & " records read: " & (stopwatch.ElapsedMilliseconds / 1000) & "sec.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
                stopwatch.Restart()

                ' Hands the buffered block to the import type, then saves the file row so counts
                ' stay current during long imports.
                Me.ImportType.ProcessCurrentBlock()


                'Update the number of imported records in the import file table
                Me.UpdateFileCommand.Update(thisFileInfo.File, thisFileInfo.File)

                stopwatch.[Stop]()
                ' Logs the insert time for this block.
                Me.Progress.UpdateMessage("Inserted block size of " & blockSize & " at " & Me.RecordCount & ": " & (stopwatch.ElapsedMilliseconds / 1000) & "sec.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
                stopwatch.Restart()

                'Flag the file if any records failed to import
                If thisFileInfo.File.ImportFailCount.Value > 0 Then
                    ' The running failure count is logged with the current file message after each
                    ' block.
                    Me.Progress.UpdateMessage(thisFileInfo.File.ImportFailCount.Value.ToString & " records failed: " & m_currentProgressInfo, DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
                End If

            End If
        End If


    End Sub


    ''' <summary>
    ''' Skips the header row of a database-stored file at most once, even if the import is
    ''' restarted.
    ''' </summary>
    Private Sub ManageSkipHeader(ByVal cmdProcessRow As RawDataRowManager,
                                 ByVal thisFileInfo As InvoiceAndFile)

        'Does the file have a header row?
        If thisFileInfo.TemplateManager.Template.FileHasHeader Then

            'Skip header, but first check if we have already skipped it
            '(could occur if this is a restart of this process)
            Using daoFindSkippedHeader As New DAOFindSkippedHeaderRow

                ' If a skipped header is already recorded for this file, nothing is consumed, so a
                ' restart does not drop a data row.
                If daoFindSkippedHeader.HasSkippedHeader(thisFileInfo.File.GUID) = False Then

                    ' The header row is consumed from the reader, counted in RecordImportCount and
                    ' marked Skipped instead of being imported.
                    If cmdProcessRow.MoveNext() = True Then
                        thisFileInfo.File.RecordImportCount = thisFileInfo.File.RecordImportCount + 1
                        Me.CmdUpdateRowStatus.SetStatusAsSkipped(cmdProcessRow.Current.GUID)
                    End If

                End If

            End Using

        End If

    End Sub

    ''' <summary>
    ''' Releases the commands created in InitializeDbCommands and any remaining import type;
    ''' Progress is only cleared because the log helper is owned by ImportAllFilesForCES.
    ''' </summary>
    Protected Overrides Sub DoDispose()
        ObjectHelper.DestroyObject(Of DAOUpdateRowStatus)(CmdUpdateRowStatus)
        ObjectHelper.DestroyObject(Of StandardLoadSingle(Of DTO.Table.VendorInvoice.DTOBasic))(Me.CmdLoadInvoice)
        DisposeImportType()


        Progress = Nothing
    End Sub

    ''' <summary>
    ''' Disposes the current import type, if any, and clears the reference so a later call does
    ''' nothing.
    ''' </summary>
    Private Sub DisposeImportType()
        ObjectHelper.DisposeExistingObject(Me.ImportType)
        Me.ImportType = Nothing
    End Sub

    Private Sub Initialize()

        InitializeDbCommands()
    End Sub

    ''' <summary>
    ''' Creates the commands that live for the lifetime of this instance.
    ''' </summary>
    Private Sub InitializeDbCommands()
        CmdUpdateRowStatus = New DAOUpdateRowStatus
        CmdLoadInvoice = New StandardLoadSingle(Of DTO.Table.VendorInvoice.DTOBasic)
    End Sub

#End Region

#Region "Rollback"

    ''' <summary>
    ''' Rollback used on a failed active-call import: unbilled vendor call records are deleted
    ''' first, then unbilled call records are unlinked from the file.
    ''' </summary>
    Public Sub DoRollback_RemoveUnbilledCallRecordToVendorImportedCallRecord(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)
        DoRollback_RemoveUnbilledImportData_VendorCalls(file)
        DoRollback_RemoveUnbilledImportData_Calls_SetNULL(file)
    End Sub

    ''' <summary>
    ''' Sets the file link to NULL on call records for this file that have no billed history,
    ''' leaving the records in place.
    ''' </summary>
    Private Sub DoRollback_RemoveUnbilledImportData_Calls_SetNULL(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schCalls As New Schema.CallRecord
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager

        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        ' The WHERE clause added next matches this column, so only rows still linked to the file
        ' are updated.
        cmd.AddRawSQLText($"UPDATE {schCalls.TableName} SET {schCalls.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID, False)}= NULL ")
        AddCallsSearchByFile(cmd, schCalls, file, False)

        Using updatecmd As DbCommand = cmd.BuildDbCommand
            Dim rows As Integer = dao.ExecutionManager.ExecuteNonQuery(updatecmd)
            rows = rows
        End Using

    End Sub

    ''' <summary>
    ''' Deletes vendor call records imported from this file that have no billing run.
    ''' </summary>
    Public Sub DoRollback_RemoveUnbilledImportData_VendorCalls(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schCalls As New Schema.VendorImportedCallRecord
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager

        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText(schCalls.TableName)
        ' Appends the file filter with billed False, so only rows without a billing run are
        ' deleted.
        AddVendorCallsSearchByFile(cmd, schCalls, file, False)

        Using updatecmd As DbCommand = cmd.BuildDbCommand
            Dim rows As Integer = dao.ExecutionManager.ExecuteNonQuery(updatecmd)
            rows = rows
        End Using


    End Sub


    ''' <summary>
    ''' Appends a WHERE clause for rows from this file, with billed choosing whether BillingRunGUID
    ''' must be set or must be NULL.
    ''' </summary>
    Private Sub AddVendorCallsSearchByFile(ByVal sqlBuilder As ICommandBuilder,
                                           ByVal schCalls As Schema.VendorImportedCallRecord,
                                           ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic,
                                           ByVal billed As Boolean)

        ' Callers supply only the statement head; this method adds the WHERE and both conditions.
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(schCalls.Fn(Schema.VendorImportedCallRecord.Fields.VendorInvoiceFileGUID, False), "=", file.GUID, DbType.Guid)
        sqlBuilder.AddAndClause()
        If billed Then
            sqlBuilder.AddRawSQLText($" {schCalls.Fn(Schema.VendorImportedCallRecord.Fields.BillingRunGUID, False)} IS NOT NULL")
        Else
            sqlBuilder.AddRawSQLText($" {schCalls.Fn(Schema.VendorImportedCallRecord.Fields.BillingRunGUID, False)} IS NULL")
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for call records, using BilledHistoryGUID as the billed marker.
    ''' </summary>
    Private Sub AddCallsSearchByFile(ByVal sqlBuilder As ICommandBuilder,
                                        ByVal schCalls As Schema.CallRecord,
                                        ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic,
                                        ByVal billed As Boolean)

        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(schCalls.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID, False), "=", file.GUID, DbType.Guid)
        sqlBuilder.AddAndClause()
        If billed Then
            sqlBuilder.AddRawSQLText($" {schCalls.Fn(Schema.CallRecord.Fields.BilledHistoryGUID, False)} IS NOT NULL")
        Else
            sqlBuilder.AddRawSQLText($" {schCalls.Fn(Schema.CallRecord.Fields.BilledHistoryGUID, False)} IS NULL")
        End If

    End Sub


    ''' <summary>
    ''' Deletes every stored raw row for this file, with table and column named by literal text
    ''' instead of schema objects.
    ''' </summary>
    Public Sub DoRollback_DeleteImportRows(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText("VendorInvoiceImportFileRawDataRow")
        cmd.AddWhereClause()
        cmd.AddSQLExpression("VendorInvoiceImportFileGUID", "=", file.GUID, DbType.Guid)

        Using updatecmd As DbCommand = cmd.BuildDbCommand(True)
            dao.ExecutionManager.ExecuteNonQuery(updatecmd)
        End Using

    End Sub


    ''' <summary>
    ''' Removes unbilled data for the file from charges, call records, vendor call records and
    ''' equipment or service items, in that order; billed rows are left in place.
    ''' </summary>
    Public Sub DoRollback_RemoveUnbilledImportData(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)
        DoRollback_RemoveUnbilledImportData_CallCharges(file)
        DoRollback_RemoveUnbilledImportData_Calls(file)
        DoRollback_RemoveUnbilledImportData_VendorCalls(file)
        DoRollback_RemoveUnbilledImportData_EquipmentAndServices(file)
    End Sub

    ''' <summary>
    ''' Deletes imported charges for this file that have no billing run.
    ''' </summary>
    Private Sub DoRollback_RemoveUnbilledImportData_CallCharges(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schCharges As New Schema.VendorInvoiceImportedCharge
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager
        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText(schCharges.TableName)
        AddCallChargeSearchByFile(cmd, schCharges, file, False)
        Using updatecmd As DbCommand = cmd.BuildDbCommand
            Dim rows As Integer = dao.ExecutionManager.ExecuteNonQuery(updatecmd)
            rows = rows
        End Using

    End Sub

    ''' <summary>
    ''' Reads one charge date from a billed charge of this file; any non-null result means billed
    ''' data exists and rollback is refused.
    ''' </summary>
    Private Sub DoRollback_ThrowErrorIfBilledDataFound_CallCharges(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schCharges As New Schema.VendorInvoiceImportedCharge
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager
        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddSelectClause()
        ' TOP 1 is enough because only existence matters.
        cmd.AddTopClause(1)
        cmd.AddRawSQLText(schCharges.Fn(Schema.VendorInvoiceImportedCharge.Fields.Charge_Date_and_Time, False))
        cmd.AddFromClause()
        cmd.AddRawSQLText(schCharges.TableName)
        AddCallChargeSearchByFile(cmd, schCharges, file, True)

        Using updatecmd As DbCommand = cmd.BuildDbCommand
            ' ExecuteScalar returns the first column of the first row, or null when no billed row
            ' exists.
            Dim dataExist = dao.ExecutionManager.ExecuteScalar(updatecmd)
            If Not ObjectHelper.IsNullOrNothing(dataExist) Then
                Throw New ApplicationException("There are billed vendor calls related To the import file, " & file.FileName & ".Rollback Is Not allowed once data has been billed.")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Same WHERE pattern for imported charges, keyed on the file GUID and BillingRunGUID.
    ''' </summary>
    Private Sub AddCallChargeSearchByFile(ByVal sqlBuilder As ICommandBuilder,
                                          ByVal schCalls As Schema.VendorInvoiceImportedCharge,
                                          ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic,
                                          ByVal billed As Boolean)

        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(schCalls.Fn(Schema.VendorInvoiceImportedCharge.Fields.VendorImportFileGUID, False), "=", file.GUID, DbType.Guid)
        sqlBuilder.AddAndClause()
        If billed Then
            sqlBuilder.AddRawSQLText($" {schCalls.Fn(Schema.VendorInvoiceImportedCharge.Fields.BillingRunGUID, False)} IS NOT NULL")
        Else
            sqlBuilder.AddRawSQLText($" {schCalls.Fn(Schema.VendorInvoiceImportedCharge.Fields.BillingRunGUID, False)} IS NULL")
        End If
    End Sub


    ''' <summary>
    ''' Deletes call records for this file that have no billed history.
    ''' </summary>
    Private Sub DoRollback_RemoveUnbilledImportData_Calls(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schCalls As New Schema.CallRecord
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager

        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText(schCalls.TableName)
        AddCallsSearchByFile(cmd, schCalls, file, False)

        Using updatecmd As DbCommand = cmd.BuildDbCommand
            Dim rows As Integer = dao.ExecutionManager.ExecuteNonQuery(updatecmd)
            rows = rows
        End Using

    End Sub

    ''' <summary>
    ''' Refuses rollback if any call record for this file has billed history.
    ''' </summary>
    Private Sub DoRollback_ThrowErrorIfBilledDataFound_Calls(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schCalls As New Schema.CallRecord
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager

        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddSelectClause()
        cmd.AddTopClause(1)
        cmd.AddRawSQLText(schCalls.Fn(Schema.CallRecord.Fields.Call_Date, False))
        cmd.AddFromClause()
        cmd.AddRawSQLText(schCalls.TableName)
        AddCallsSearchByFile(cmd, schCalls, file, True)

        Using updatecmd As DbCommand = cmd.BuildDbCommand
            Dim dataExist = dao.ExecutionManager.ExecuteScalar(updatecmd)
            If Not ObjectHelper.IsNullOrNothing(dataExist) Then
                Throw New ApplicationException("There are billed calls related to the import file, " & file.FileName & ".Rollback Is Not allowed once data has been billed.")
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Refuses rollback if any vendor call record for this file has a billing run.
    ''' </summary>
    Private Sub DoRollback_ThrowErrorIfBilledDataFound_VendorCalls(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schCalls As New Schema.VendorImportedCallRecord
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager

        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddSelectClause()
        cmd.AddTopClause(1)
        cmd.AddRawSQLText(schCalls.Fn(Schema.VendorImportedCallRecord.Fields.Call_Date_and_Time, False))
        cmd.AddFromClause()
        cmd.AddRawSQLText(schCalls.TableName)
        AddVendorCallsSearchByFile(cmd, schCalls, file, True)

        Using updatecmd As DbCommand = cmd.BuildDbCommand
            Dim dataExist = dao.ExecutionManager.ExecuteScalar(updatecmd)
            If Not ObjectHelper.IsNullOrNothing(dataExist) Then
                Throw New ApplicationException("There are billed vendor calls related To the import file, " & file.FileName & ".Rollback Is Not allowed once data has been billed.")
            End If
        End Using

    End Sub


    ''' <summary>
    ''' Runs the four billed-data checks in turn; the first one that finds billed data throws, so
    ''' later checks are not run.
    ''' </summary>
    Public Sub DoRollback_ThrowErrorIfBilledDataFound(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)
        DoRollback_ThrowErrorIfBilledDataFound_CallCharges(file)
        DoRollback_ThrowErrorIfBilledDataFound_Calls(file)
        DoRollback_ThrowErrorIfBilledDataFound_VendorCalls(file)
        DoRollback_ThrowErrorIfBilledDataFound_EquipmentAndServices(file)
    End Sub


    ''' <summary>
    ''' Refuses rollback if any equipment or service item from this file appears in either billed
    ''' table.
    ''' </summary>
    Private Sub DoRollback_ThrowErrorIfBilledDataFound_EquipmentAndServices(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schEqSrv As New Schema.EquipmentServiceAssignedItem
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager

        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddSelectClause()
        cmd.AddTopClause(1)
        cmd.AddRawSQLText(schEqSrv.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID, False))
        cmd.AddFromClause()
        cmd.AddRawSQLText(schEqSrv.TableName)
        AddEquipmentServiceSearchByFile(cmd, schEqSrv, file, True)

        Using updatecmd As DbCommand = cmd.BuildDbCommand
            Dim dataExist = dao.ExecutionManager.ExecuteScalar(updatecmd)
            If Not ObjectHelper.IsNullOrNothing(dataExist) Then
                Throw New ApplicationException("There are billed equipment Or service records related To the import file, " & file.FileName & ".Rollback Is Not allowed once data has been billed.")
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Deletes equipment or service items from this file that appear in neither billed table.
    ''' </summary>
    Private Sub DoRollback_RemoveUnbilledImportData_EquipmentAndServices(ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim schEqSrv As New Schema.EquipmentServiceAssignedItem
        Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager

        Dim cmd As ICommandBuilder = dao.CreateCommandBuilder
        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText(schEqSrv.TableName)
        AddEquipmentServiceSearchByFile(cmd, schEqSrv, file, False)

        Using updatecmd As DbCommand = cmd.BuildDbCommand
            dao.ExecutionManager.ExecuteNonQuery(updatecmd)
        End Using

    End Sub


    ''' <summary>
    ''' Billed here means the item's GUID appears in the recurring or one-time billed table; the
    ''' flag picks IN or NOT IN over the union of both.
    ''' </summary>
    Private Sub AddEquipmentServiceSearchByFile(ByVal sqlBuilder As ICommandBuilder,
                                             ByVal schAssnEq As Schema.EquipmentServiceAssignedItem,
                                             ByVal file As DTO.Table.VendorInvoiceImportFile.DTOBasic,
                                             ByVal billed As Boolean)

        Dim schRecur As New Schema.EquipmentServiceBilledRecurring
        Dim schOneT As New Schema.EquipmentServiceBilledOneTime

        sqlBuilder.AddWhereClause()
        ' Restricts to items linked to this file before the billed test.
        sqlBuilder.AddSQLExpression(schAssnEq.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False), "=", file.GUID, DbType.Guid)
        sqlBuilder.AddAndClause()
        sqlBuilder.AddRawSQLText($"{schAssnEq.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID, False)}")
        If billed Then
            sqlBuilder.AddRawSQLText(" In (")
        Else
            sqlBuilder.AddRawSQLText(" Not In (")
        End If
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddRawSQLText($"{schRecur.Fn(Schema.EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID, False)}")
        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(schRecur.TableName)
        ' UNION ALL may repeat GUIDs, which does not change an IN or NOT IN test.
        sqlBuilder.AddRawSQLText(" UNION ALL ")
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddRawSQLText($"{schOneT.Fn(Schema.EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID, False)}")
        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(schOneT.TableName)
        ' Closes the parenthesis opened for the IN or NOT IN list.
        sqlBuilder.AddRawSQLText(")")
    End Sub
#End Region

#Region "InvoiceFile Class"

    ''' <summary>
    ''' Carries the local and foreign cost per second from GetCostForDuration to the active-call
    ''' cost update.
    ''' </summary>
    Private Class ActiveCallCosts
        Public m_costPerSec As System.Decimal
        Public m_foreignCostPerSec As System.Decimal
    End Class

#End Region

End Class
End Namespace
