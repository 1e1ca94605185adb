' Manages vendor invoice import file records and the files behind them: it routes custom action
' keys to handlers for server inserts, rollback, retry, chunked upload, status changes and handing
' work to the CES process, and it overrides delete and update. An upload arrives in chunks written
' into a ".TEMP" file in a per-invoice temp folder under the configured root folder. The last
' chunk triggers a rename, a move into an Import\year\month\invoice-number folder, a record count
' and, when a setting allows, a copy of the bytes into a database table. Many write paths first
' call ManageInvoiceDiscrepancyTransferData, which throws to stop the action when a billing-period
' invoice exists for the vendor invoice GUID. Bulk status changes are raw SQL updates built with
' DAOHelper's command builder.
Imports System.IO
Imports FileHelper = Unique.Utilities.FileHelperFunctions
Imports Unique.Utilities
Imports Unique.Utilities.StringManip
Imports Unique.CAIRS.Common.Extensions.OpenXML
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports UC = Unique.CAIRS.Common
Imports Unique.Framework
Imports SC = Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Public Class VendorInvoiceImportFile
    Inherits Unique.CAIRS.DAO.DAOBase

    ''' <summary>
    ''' Shared by all instances and reassigned by Settings on every construction, so it holds the
    ''' action class of the most recently constructed instance.
    ''' </summary>
    Shared m_actionClass As Common.Actions.VendorInvoiceImportFile

    Public Sub New()
        ' Settings must be Shared because a MyBase.New argument cannot use instance members; it
        ' runs before the base constructor.
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim s As DAOBaseHelper

        ' Creates a fresh action class each time and stores it in the shared field, then wires its
        ' display list and parent GUID field name into the helper.
        m_actionClass = New Common.Actions.VendorInvoiceImportFile
        s = New DAOBaseHelper(m_actionClass, "Vendor Invoice Import File")
        s.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        s.SourceSchema = New UC.Schema.VendorInvoiceImportFile
        s.Displays.ListClass = m_actionClass.DisplayList

        Return s
    End Function

    ''' <summary>
    ''' Each recognised key maps to one handler, and both CES keys reuse ManageCESProcess with a
    ''' different process name; any other key falls through to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "VendorInvoiceImportFile.INSERT.FromServer"
                DoInsertFromServer(p_modelState)
            Case "VendorInvoiceImportFile.DELETE.Rollback"
                DoRollback(p_modelState)
            Case "VendorInvoiceImportFile.UPDATE.ManageImportCESProcess"
                ManageCESProcess(p_modelState, "Vendor Media Import Manager")
            Case "VendorInvoiceImportFile.UPDATE.ManageCallUpdateCESProcess"
                ManageCESProcess(p_modelState, "Update call record data")
            Case "VendorInvoiceImportFile.UPDATE.RetryFailedImport"
                RetryFailedImport(p_modelState)
            Case "VendorInvoiceImportFile.INSERT.TransferFile"
                DoTransferFile(p_modelState)
            Case "VendorInvoiceImportFile.LIST.CheckFileToUpload"
                DoCheckFileToUpload(p_modelState)
            Case "VendorInvoiceImportFile.UPDATE.UpdateAllStatusOnInvoice"
                DoUpdateAllStatusOnInvoice(p_modelState)
            Case "VendorInvoiceImportFile.INSERT.TransferExistingFile"
                DoTransferExistingFile(p_modelState)
            Case "VendorInvoiceImportFile.INSERT.CancelFileUpload"
                DoCancelFileUpload(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' File paths are collected before the base delete, and the files are removed only after it, so
    ''' the record-existence check in DoDelete_DeleteUploadFiles no longer finds the rows just
    ''' deleted.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)
        Dim ds As DataSet = p_ModelState.HashTable("DataSet")
        Dim dt As DataTable = ds.Tables(0)
        Const fieldName_UploadFolderPath As String = "Mutual_Import_Path"
        Const fieldName_UploadFileName As String = "File_Name"
        Dim uploadFolderPath As String
        Dim uploadFileName As String

        Dim lstFiles As New List(Of Tuple(Of String, String))
        ' When this root setting is empty the records are still deleted but no file on disk is
        ' touched.
        Dim lorvebexUploadFolderPath As String = ObjectToCStr(Framework.SystemSetting.LoadStandard.GetString("Bill Distribution Folder Path from LORVEBEX"))


        'get the list of upload files to delete
        For Each dr As DataRow In dt.Rows
            ' Rows in the dataset may be marked deleted, and a deleted DataRow only exposes its
            ' Original version, so both fields are read from that version.
            uploadFolderPath = ObjectToCStr(dr(fieldName_UploadFolderPath, DataRowVersion.Original))
            uploadFileName = ObjectToCStr(dr(fieldName_UploadFileName, DataRowVersion.Original))
            Dim fileEntry = Tuple.Create(uploadFolderPath, uploadFileName)
            ' Tuple equality compares both items, so two rows sharing the same folder and file
            ' name give only one delete attempt.
            If Not lstFiles.Contains(fileEntry) Then
                lstFiles.Add(fileEntry)
            End If
        Next dr

        MyBase.DoDelete(p_ModelState)

        If Not String.IsNullOrEmpty(lorvebexUploadFolderPath) Then
            For Each deleteEntry In lstFiles
                DoDelete_DeleteUploadFiles(lorvebexUploadFolderPath, deleteEntry.Item1, New List(Of String) From {deleteEntry.Item2})
            Next deleteEntry
        End If

    End Sub

    ''' <summary>
    ''' A physical file is deleted only when no remaining record still references the same file name
    ''' and import path, so a file shared by another record survives. Paths are plain
    ''' concatenations: root, then a stored path such as "\Import\Y\03\INV7\", then the name.
    ''' Afterwards the import folder is removed only if it holds no files, since Directory.Delete
    ''' without recursion needs an empty folder.
    ''' </summary>
    Private Sub DoDelete_DeleteUploadFiles(lorvebexUploadFolderPath As String, mutualImportPath As String, lstFiles As List(Of String))

        ' In VB a Nothing string compares equal to String.Empty, so a null path also exits here.
        If mutualImportPath = String.Empty OrElse lstFiles.Count = 0 Then Exit Sub

        For Each fileName As String In lstFiles
            Dim infoFile = DAODataCommand.ArgsBaseQueryInfo.NewWithLists
            infoFile.SearchGroup.AddItemToSearch(New Item("File_Name", "=", fileName, DbType.String))
            infoFile.SearchGroup.AddItemToSearch(New Item("Mutual_Import_Path", "=", mutualImportPath, DbType.String))

            Using loadFileCriteria As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)(infoFile)
                Dim fileInfo = loadFileCriteria.TryLoadFirst

                If fileInfo Is Nothing Then
                    If System.IO.File.Exists(lorvebexUploadFolderPath & mutualImportPath & fileName) Then
                        System.IO.File.Delete(lorvebexUploadFolderPath & mutualImportPath & fileName)
                    End If
                End If
            End Using
        Next fileName

        'Delete Billing folder if there no more file in folder
        If System.IO.Directory.Exists(lorvebexUploadFolderPath & mutualImportPath) AndAlso
            System.IO.Directory.GetFiles(lorvebexUploadFolderPath & mutualImportPath).Count = 0 Then
            System.IO.Directory.Delete(lorvebexUploadFolderPath & mutualImportPath)
        End If
    End Sub

    ''' <summary>
    ''' Callers that send a typed DTO list take the DTO path; dataset-based updates go to the base
    ''' class.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)

        If p_modelState.HashTable.Contains("DTOList") Then
            DoUpdateFromDTO(p_modelState)
        Else
            MyBase.DoUpdate(p_modelState)
        End If

    End Sub

    ''' <summary>
    ''' The billed-discrepancy check runs per item inside the loop, so a throw for a later item
    ''' comes after earlier items' Update calls. If any updated file has Status 2 (Ready in
    ''' RetryFailedImport's comments), the CES import process is asked to run now, once, after the
    ''' loop.
    ''' </summary>
    Private Sub DoUpdateFromDTO(p_modelState As Utilities.ModelState)
        Dim IncludesErrorCodeSub As Boolean = False

        Dim dtoList As List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic) =
            p_modelState.HashTable("DTOList")
        Using cmd As New DAODataCommand.StandardUpdate(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)()
            For Each fileDto In dtoList
                'Check if transfer discrepancy has already been billed
                ManageInvoiceDiscrepancyTransferData(fileDto.VendorInvoiceGUID)
                cmd.Update(fileDto, fileDto)

                If fileDto.Status.GetValueOrDefault() = 2 Then
                    IncludesErrorCodeSub = True
                End If
            Next fileDto
        End Using

        If IncludesErrorCodeSub Then
            RunCESNowFromServer(p_modelState.ActionKey)
        End If

    End Sub

    ''' <summary>
    ''' Each file is checked for billing first, then against existing files of the same invoice;
    ''' duplicates add a warning and are skipped, and only inserted DTOs end up in the list returned
    ''' in the model state.
    ''' </summary>
    Private Sub DoInsertFromServer(p_modelState As Utilities.ModelState)

        Dim dtoList As List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic) =
            p_modelState.HashTable("DTOList")

        Dim newList As New List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)()
        'This replaces the DTO with newList, so the MediaGUID from client is no longer sent to the server, 
        'but can be picked up from p_modelState.HashTable("MediaGUID"). This is required to prevent infinite
        'loop on UI when a Media is renamed to a File already existing.
        p_modelState.HashTable("DTOList") = newList

        Using cmd As New DAODataCommand.StandardInsert(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)()
            Using query As New CmdFindExistingFileInInvoice()
                For Each fileDto In dtoList
                    'Check if transfer discrepancy has already been billed
                    ManageInvoiceDiscrepancyTransferData(fileDto.VendorInvoiceGUID)
                    ' A missing template GUID becomes Guid.Empty, so a template-less file matches
                    ' only existing rows of the same name whose template is null or empty; a file
                    ' with a template also matches an existing template-less row of that name.
                    If query.TryLoadFirst(fileDto.FileName, fileDto.VendorInvoiceGUID, fileDto.VendorMediaImportTemplateGUID.GetValueOrDefault()) IsNot Nothing Then
                        AddWarningToModelState(p_modelState, "The file, " & fileDto.FileName & ", has already been added with the same template or with an empty template.")
                    Else
                        cmd.Insert(fileDto)
                        newList.Add(fileDto)

                    End If
                Next
            End Using
        End Using
    End Sub


    ''' <summary>
    ''' Loads a BillingPeriodInvoice by the vendor invoice GUID; finding any row throws
    ''' ApplicationException, which aborts the whole calling action. When nothing is found it
    ''' returns quietly.
    ''' </summary>
    Private Sub ManageInvoiceDiscrepancyTransferData(vendorInvoiceGuid As Guid)

        Using _
        loadDiscrepancyTransfer As _
        New DAODataCommand.StandardLoadSingle(Of DTO.Table.BillingPeriodInvoice.DTOBasic)()
            Dim billedTransfer =
                loadDiscrepancyTransfer.TryLoadDataByGuid(vendorInvoiceGuid)

            If billedTransfer Is Nothing Then Exit Sub
            Throw New System.ApplicationException(
                    "The vendor invoice being processed has a discrepancy transfer that has already been billed.  In order to perform this action, the related bill must be rolled back first.")

        End Using

    End Sub

    ''' <summary>
    ''' Two passes are kept apart on purpose: every DTO is checked for billed data first, so a
    ''' billed item stops the rollback before any import row or file record is changed.
    ''' </summary>
    Private Sub DoRollback(p_modelState As Utilities.ModelState)

        Dim dtoList As IEnumerable(Of DTO.Table.VendorInvoiceImportFile.DTOBasic) =
            p_modelState.HashTable("DTOList")
        Dim transferCommand As New UC.Helpers.DAOCore.VendorMediaImport.VendorInvoice.InvoiceFileImport()
        Dim localFilePath As String

        'This command will throw an error if any Discrepancy Transfers have been billed.
        For Each fileDto As DTO.Table.VendorInvoiceImportFile.DTOBasic In dtoList
            transferCommand.DoRollback_ThrowErrorIfBilledDataFound(fileDto)
            ManageInvoiceDiscrepancyTransferData(fileDto.VendorInvoiceGUID)
        Next

        Try
            ' Only the first DTO's path decides the invoice-total reset below; an empty list or
            ' unreadable first item leaves it empty through the catch.
            localFilePath = ObjectToCStr(dtoList(0).LocalFilePath)
        Catch ex As Exception
            localFilePath = ""
        End Try
        Using updateFile As New DAODataCommand.StandardUpdate(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)()
            Using loadInvoice As New DAODataCommand.StandardLoadSingle(Of DTO.Table.VendorInvoice.DTOBasic)()
                Using updateInvoice As New DAODataCommand.StandardUpdate(Of DTO.Table.VendorInvoice.DTOBasic)()
                    Dim dtoHeader = New DTO.Table.VendorInvoice.DTOBasic

                    For Each fileDto In dtoList
                        ' The header is reloaded for each file, so the header kept after the loop
                        ' belongs to the last item's invoice.
                        dtoHeader = loadInvoice.ForceLoadDataByGuid(fileDto.VendorInvoiceGUID)
                        transferCommand.DoRollback_DeleteImportRows(fileDto)

                        ' Files marked "From Database" lose their links to unbilled call records
                        ' and their template; the others lose unbilled import data and their
                        ' upload count. Both then fall through to the shared counter and status
                        ' resets.
                        If fileDto.LocalFilePath.ToString = "From Database" Then
                            transferCommand.DoRollback_RemoveUnbilledCallRecordToVendorImportedCallRecord(fileDto)
                            fileDto.VendorMediaImportTemplateGUID = Nothing
                        Else
                            transferCommand.DoRollback_RemoveUnbilledImportData(fileDto)
                            fileDto.RecordUploadCount = 0
                        End If

                        fileDto.ImportFailCount = 0
                        fileDto.RecordImportCount = 0
                        fileDto.ImportDate = Nothing
                        fileDto.EstimatedTotalCost = 0.0D
                        fileDto.EstimatedForeignCurrencyTotalCost = 0.0D
                        fileDto.Status = 0
                        fileDto.UploadedImportFile = False

                        updateFile.Update(fileDto, fileDto)
                    Next fileDto

                    ' Invoice totals are zeroed and saved only in the "From Database" case, judged
                    ' by the first item's path.
                    If localFilePath = "From Database" Then
                        dtoHeader.TotalInvoiceAmount = 0D
                        dtoHeader.ForeignCurrencyTotalInvoiceAmount = 0D
                        updateInvoice.Update(dtoHeader, dtoHeader)
                    End If
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' A reusable query for duplicate detection: WHERE File_Name = p AND VendorInvoiceGUID = p AND
    ''' (VendorMediaImportTemplateGUID = p OR it IS NULL). The SQL is built once, and each lookup
    ''' only swaps parameter values, which suits the loop in DoInsertFromServer.
    ''' </summary>
    Private Class CmdFindExistingFileInInvoice
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseManagedQuery(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic)

        ''' <summary>
        ''' Indexes into the command's parameter collection returned by AddSQLExpression;
        ''' TryLoadFirst writes values through them.
        ''' </summary>
        Private m_posFileName, m_posInvoiceGuid, m_posTemplateGuid As Integer

        Public Sub New()
            ' The parameter indexes used by TryLoadFirst are set in ConfigureBuilder, so
            ' configuration must be done before the first lookup.
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)

            sqlBuilder.AddSelectClauseWithFieldList(Me.QueryInfo.SelectClauseDefaultList, False)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(TableOrViewName)

            sqlBuilder.AddWhereClause()
            ' The empty string and Guid.Empty here only fix parameter types; real values are
            ' written per call.
            m_posFileName = sqlBuilder.AddSQLExpression("File_Name", "=", "", DbType.String).Value
            sqlBuilder.AddAndClause()
            m_posInvoiceGuid = sqlBuilder.AddSQLExpression("VendorInvoiceGUID", "=", Guid.Empty, DbType.Guid).Value

            'Add template condition
            sqlBuilder.AddAndClause()
            sqlBuilder.AddRawSQLText("(")
            m_posTemplateGuid = sqlBuilder.AddSQLExpression("VendorMediaImportTemplateGUID", "=", Guid.Empty, DbType.Guid).Value
            sqlBuilder.AddOrClause()
            sqlBuilder.AddSQLNullExpression("VendorMediaImportTemplateGUID", " IS ")
            sqlBuilder.AddRawSQLText(")")

            sqlBuilder.AddOrderByFromSortList(Me.QueryInfo.OrderByDefaultList)
        End Sub

        ''' <summary>
        ''' Sets the three parameters, then delegates to the base ByRef TryLoadFirst; the result
        ''' stays Nothing when no row matches.
        ''' </summary>
        Public Overloads Function TryLoadFirst(fileName As String, invoiceGuid As Guid, templateGuid As Guid) As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic

            m_dbCommand.Parameters(m_posFileName).Value = fileName
            m_dbCommand.Parameters(m_posInvoiceGuid).Value = invoiceGuid
            m_dbCommand.Parameters(m_posTemplateGuid).Value = templateGuid

            Dim fileDto As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic = Nothing
            TryLoadFirst(fileDto)

            Return fileDto
        End Function

    End Class

    ''' <summary>
    ''' The process name picks which CES process is started and monitored, and the caller's model
    ''' state is passed through unchanged.
    ''' </summary>
    Private Sub ManageCESProcess(p_modelState As Utilities.ModelState, processKey As String)

        Dim monitor As New UC.Helpers.DAOCore.CESServiceManager.StartAndMonitorCESProcess(processKey, p_modelState)

        monitor.ManageService()

    End Sub

    ''' <summary>
    ''' All DTOs are checked for billing before any update. Status 4 with a zero fail count is an
    ''' expected failure and is left alone. Otherwise the file goes to 2 when the root setting is
    ''' empty or 11 when it is set, and its failed raw rows are reset. Status 5 goes straight to 2
    ''' without touching raw rows, and any other status is ignored.
    ''' </summary>
    Private Sub RetryFailedImport(p_modelState As Utilities.ModelState)

        Dim dtoList As IEnumerable(Of DTO.Table.VendorInvoiceImportFile.DTOBasic) =
            p_modelState.HashTable("DTOList")
        Dim lorvebexUploadFolderPath As String = ObjectToCStr(Framework.SystemSetting.LoadStandard.GetString("Bill Distribution Folder Path from LORVEBEX"))

        'Check if transfer discrepancy has already been billed
        For Each fileDto As DTO.Table.VendorInvoiceImportFile.DTOBasic In dtoList
            ManageInvoiceDiscrepancyTransferData(fileDto.VendorInvoiceGUID)
        Next

        Using cmd As New DAODataCommand.StandardUpdate(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
            For Each fileDto In dtoList
                Select Case fileDto.Status.GetValueOrDefault(0)
                    Case 4 'Fail
                        If fileDto.ImportFailCount = 0 Then
                            'error expected, not a valid retry
                            Exit Select
                        Else
                            If String.IsNullOrEmpty(lorvebexUploadFolderPath) Then
                                fileDto.Status = 2 'Ready, status will change to rating once file is located
                            Else
                                fileDto.Status = 11 'Transfer from Database
                            End If
                            fileDto.ImportFailCount = 0
                            SetRawToReady(fileDto.GUID)
                            cmd.Update(fileDto, fileDto)
                        End If
                    Case 5 'Fail at rating
                        fileDto.Status = 2 'Ready, status will change
                        fileDto.ImportFailCount = 0
                        cmd.Update(fileDto, fileDto)
                End Select
            Next fileDto
        End Using

    End Sub

    ''' <summary>
    ''' Builds UPDATE raw-row table SET Status = Ready WHERE file GUID = parameter AND Status =
    ''' Failed, so only failed rows of that one file are reset; the two status values are inlined as
    ''' quoted byte literals and only the GUID is a parameter.
    ''' </summary>
    Private Sub SetRawToReady(vendorInvoiceImportFile As Guid)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdFindFailedInvoices As New DAOHelper.DAOCommandBuilder(helper)
        Dim fieldNames As New UC.Schema.VendorInvoiceImportFileRawDataRow
        Dim fnVendorInvFileGUID As String = fieldNames.Fn(Common.Schema.VendorInvoiceImportFileRawDataRow.Fields.VendorInvoiceImportFileGUID)
        Dim fnStatus As String = fieldNames.Fn(Common.Schema.VendorInvoiceImportFileRawDataRow.Fields.Status)

        cmdFindFailedInvoices.AddRawSQLText("UPDATE " & fieldNames.TableName & " SET ")
        cmdFindFailedInvoices.AddRawSQLText(fnStatus & " = '" & CByte(DTO.Table.VendorInvoiceImportFileRawDataRow.ProcessStatus.Ready) & "' ")
        cmdFindFailedInvoices.AddRawSQLText(" WHERE ")
        cmdFindFailedInvoices.AddSQLExpression(fnVendorInvFileGUID, "=", vendorInvoiceImportFile, DbType.Guid)
        cmdFindFailedInvoices.AddRawSQLText(" AND ")
        cmdFindFailedInvoices.AddRawSQLText(fnStatus & " = '" & CByte(DTO.Table.VendorInvoiceImportFileRawDataRow.ProcessStatus.Failed) & "' ")
        Dim cmd As System.Data.Common.DbCommand = cmdFindFailedInvoices.BuildDbCommand(True)

        helper.DB.ExecuteNonQuery(cmd)

    End Sub
#Region "Transfer file"

    ''' <summary>
    ''' Cached per instance; an empty setting is re-read on every call because IsNullOrEmpty stays
    ''' true.
    ''' </summary>
    Dim m_cachedLorvebexRootPath As String
    Private Function GetLorvebexFolderPath() As String
        If String.IsNullOrEmpty(m_cachedLorvebexRootPath) Then m_cachedLorvebexRootPath = ObjectToCStr(Framework.SystemSetting.LoadStandard.GetString("Bill Distribution Folder Path from LORVEBEX"))
        Return m_cachedLorvebexRootPath
    End Function

    ''' <summary>
    ''' Creates the folder as a side effect, so even clean-up paths create it before checking
    ''' whether it can be removed. Example: root R and invoice GUID G give "R\TempUpload\G\".
    ''' </summary>
    Private Function GetTempUploadFolder(vendorInvoiceGuid As Guid) As String
        Dim folderPath As String = GetLorvebexFolderPath() & "\TempUpload\" & vendorInvoiceGuid.ToString & "\"
        If Not Directory.Exists(folderPath) Then Directory.CreateDirectory(folderPath)
        Return folderPath
    End Function

    ''' <summary>
    ''' Partial uploads live under the name plus ".TEMP", e.g. "calls.csv" becomes "calls.csv.TEMP",
    ''' keeping them apart from a completed file of the same name.
    ''' </summary>
    Private Function GetTempFileName(tempFolder As String, fileName As String) As String
        Return FileHelper.CombinePathAndFileName(tempFolder, fileName & ".TEMP")
    End Function

    ''' <summary>
    ''' Path.GetFileName strips any folder part, so "sub\calls.csv" yields "calls.csv", differs from
    ''' the input and throws; "." and ".." are rejected explicitly because GetFileName returns them
    ''' unchanged. The name is returned so calls can be chained.
    ''' </summary>
    Private Shared Function ValidateFileNameOnly(fileName As String) As String
        If fileName = "." OrElse fileName = ".." OrElse Path.GetFileName(fileName) <> fileName Then
            Throw New ArgumentException("The file name must not contain folder information.", NameOf(fileName))
        End If
        Return fileName
    End Function

    ''' <summary>
    ''' Handles one chunk of a client upload. Each call carries the bytes, their start offset, the
    ''' next start offset and the total size; the chunk is written at its offset into the ".TEMP"
    ''' file. On completion the file is renamed, moved into the invoice's import folder, counted and
    ''' optionally copied into the database. The import location goes back empty while the transfer
    ''' is still in progress.
    ''' </summary>
    Private Sub DoTransferFile(p_modelState As Utilities.ModelState)
        Dim relatedGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("RelatedRecordGUID"))
        Dim invFileInfo = DAODataCommand.CommonQuery(Of DTO.Table.VendorInvoiceImportFile.DTOBasic).TrySingle(relatedGuid, "GUID")

        p_modelState.HashTable("DTOSingle") = invFileInfo
        ' DTOSingle is set even when Nothing so the caller can see that the related record was not
        ' found.
        If invFileInfo Is Nothing Then Exit Sub

        Dim invoiceInfo = DAODataCommand.CommonQuery(Of DTO.Table.VendorInvoice.DTOBasic).TrySingle(invFileInfo.VendorInvoiceGUID, "GUID")
        Dim templateInfo = DAODataCommand.CommonQuery(Of DTO.Table.VendorMediaImportTemplate.DTOBasic).TrySingle(Utilities.GuidHelper.ObjectToGuid(invFileInfo.VendorMediaImportTemplateGUID), "GUID")
        Dim fileName = ValidateFileNameOnly(ObjectToCStr(p_modelState.HashTable("UpdateKeys_UpdateFileName")))

        'Find temp file in temp folder
        Dim tempFolder = GetTempUploadFolder(invFileInfo.VendorInvoiceGUID)
        ' File.Delete does not throw when the file is absent, so this removes a stray completed
        ' file from an earlier run without a prior existence check.
        Dim tempFile = FileHelper.CombinePathAndFileName(tempFolder, fileName)
        'Notice that if we have to delete the file, then something went wrong during the update
        File.Delete(tempFile)

        'Create temp file name
        tempFile = GetTempFileName(tempFolder, fileName)

        Dim isComplete As Boolean = False
        ' CInt throws OverflowException when the start offset exceeds Integer.MaxValue, which
        ' limits resumable offsets to that range.
        Dim startByte = CInt(p_modelState.HashTable("UpdateKeys_UpdateStartByte"))
        Dim nextStartByte = CLng(p_modelState.HashTable("UpdateKeys_UpdateNextStartByte"))

        p_modelState.HashTable("InvoiceNumber") = invoiceInfo.InvoiceNumber

        ' A start offset of 0 makes GetUpdateFileHandle truncate the temp file, so a restarted
        ' upload drops old bytes; later chunks reopen it and keep what is already written.
        Using streamInfo As OpenFileInfo = GetUpdateFileHandle(tempFile, startByte)
            Using fs As FileStream = streamInfo.Stream
                Dim bw As New BinaryWriter(fs)
                Dim bytes As Byte() = p_modelState.HashTable("UpdateKeys_UpdateBytes")

                bw.Seek(startByte, SeekOrigin.Begin)
                bw.Write(bytes, 0, bytes.Length)

                'Check if file is completed
                If bytes.Length = 0 OrElse nextStartByte >= CLng(p_modelState.HashTable("UpdateKeys_UpdateFileSize")) Then
                    p_modelState.HashTable("Successful") = TriState.True
                    isComplete = True
                End If

                bw.Flush()
                bw.Close()
                ' Removing the byte array keeps the chunk from travelling back in the model state.
                p_modelState.HashTable.Remove("UpdateKeys_UpdateBytes")
            End Using
        End Using

        If isComplete Then
            Dim lorvebexFolder = GetLorvebexFolderPath()

            'Rename file
            My.Computer.FileSystem.RenameFile(tempFile, fileName)

            'Create folder if it does not exist in the current folder
            Dim mutualPath As String = "\Import\" & invoiceInfo.InvoiceDate.Year & "\" & invoiceInfo.InvoiceDate.Month.ToString("D2") & "\" & invoiceInfo.InvoiceNumber & "\"
            ' Example: an invoice dated in March of year Y with number INV7 gives
            ' "\Import\Y\03\INV7\"; the month is padded to two digits.
            If Not Directory.Exists(lorvebexFolder & mutualPath) Then Directory.CreateDirectory(lorvebexFolder & mutualPath)

            'Delete if file exists in the folder
            File.Delete(lorvebexFolder & mutualPath & fileName)

            'Move file to final folder
            File.Move(tempFolder & fileName, lorvebexFolder & mutualPath & fileName)

            ' The temp folder is shared by all uploads of one invoice, so it is removed only once
            ' no other file remains in it.
            If Directory.GetFiles(tempFolder).Count = 0 Then
                Directory.Delete(tempFolder)
            End If

            ' The location is relative to the root folder and has the same form as the paths
            ' DoDelete_DeleteUploadFiles later combines with the root.
            p_modelState.HashTable("UpdateKeys_UpdateFileLocation") = mutualPath

            ' Counting reads the moved file, so an unreadable XLSX throws here after the move has
            ' already happened.
            p_modelState.HashTable("NumberOfImported") = NumberOfRecordsFromFile(templateInfo, lorvebexFolder & mutualPath & fileName)

            'Check if we need to share files to database
            If Framework.SystemSetting.LoadStandard.GetBoolean("Share Files through Database Transfer", False) Then
                ' The whole file is read into memory before being stored.
                Dim fileContents As Byte() = LoadFileContents(lorvebexFolder & mutualPath & fileName)

                DoTransferFile_InsertIntoDatabase(invFileInfo.VendorInvoiceGUID, mutualPath, fileName, fileContents)
            End If
        Else
            'Transfer in progress
            p_modelState.HashTable("UpdateKeys_UpdateFileLocation") = ""
        End If
    End Sub

    ''' <summary>
    ''' Relies on the caller having put the file record in DTOSingle; only the partial upload is
    ''' removed.
    ''' </summary>
    Private Sub DoCancelFileUpload(p_modelState As Utilities.ModelState)
        Dim fileInfo = CType(p_modelState.HashTable("DTOSingle"), DTO.Table.VendorInvoiceImportFile.DTOBasic)
        'Delete file if in temp folder
        DeleteImportTempFile(fileInfo)
    End Sub

    ''' <summary>
    ''' Only the ".TEMP" partial is removed; a completed file with the plain name in the temp folder
    ''' is left in place.
    ''' </summary>
    Private Sub DeleteImportTempFile(fileInfo As DTO.Table.VendorInvoiceImportFile.DTOBasic)
        'Delete file if in temp folder
        Dim tempFolder = GetTempUploadFolder(fileInfo.VendorInvoiceGUID)
        Dim tempFile = GetTempFileName(tempFolder, ValidateFileNameOnly(fileInfo.FileName))
        If File.Exists(tempFile) Then File.Delete(tempFile)
        'Check if temp folder needs to be deleted
        If Directory.Exists(tempFolder) AndAlso Directory.GetFiles(tempFolder).Count = 0 Then
            Directory.Delete(tempFolder)
        End If
    End Sub

    ''' <summary>
    ''' Pushes a file already in the import folder into the database table and sets the record to
    ''' Status 2. The folder path is rebuilt from the invoice exactly as DoTransferFile builds it,
    ''' so both must stay in step. No billed-discrepancy check is made here.
    ''' </summary>
    Private Sub DoTransferExistingFile(p_modelState As Utilities.ModelState)
        Dim fileInfo = CType(p_modelState.HashTable("Data"), DTO.Table.VendorInvoiceImportFile.DTOBasic)
        Dim invoiceInfo = DAODataCommand.CommonQuery(Of DTO.Table.VendorInvoice.DTOBasic).TrySingle(fileInfo.VendorInvoiceGUID, "GUID")
        Dim lorvebexFolder = ObjectToCStr(Framework.SystemSetting.LoadStandard.GetString("Bill Distribution Folder Path from LORVEBEX"))
        Dim mutualPath As String = "\Import\" & invoiceInfo.InvoiceDate.Year & "\" & invoiceInfo.InvoiceDate.Month.ToString("D2") & "\" & invoiceInfo.InvoiceNumber & "\"

        Dim fileContents As Byte() = LoadFileContents(lorvebexFolder & mutualPath & ValidateFileNameOnly(fileInfo.FileName))
        DoTransferFile_InsertIntoDatabase(fileInfo.VendorInvoiceGUID, mutualPath, fileInfo.FileName, fileContents)
        Using cmdUpdate As New DAODataCommand.StandardUpdate(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
            fileInfo.Status = 2
            cmdUpdate.Update(fileInfo, fileInfo)
        End Using
    End Sub

    ''' <summary>
    ''' The buffer is sized to the file length: an empty file gives maxIdx -1 and an empty array,
    ''' while CInt throws for files longer than Integer.MaxValue.
    ''' </summary>
    Private Function LoadFileContents(fileName As String) As Byte()
        Dim f As New FileInfo(fileName)

        Using fs As FileStream = f.OpenRead
            Dim maxIdx As Integer = CInt(fs.Length) - 1
            Dim bytes(maxIdx) As Byte
            fs.Read(bytes, 0, bytes.Length)
            Return bytes
        End Using

    End Function

    ''' <summary>
    ''' Acts as an upsert keyed on invoice GUID plus file name: a new row gets a fresh GUID, while
    ''' an existing row has its path, bytes and size replaced. FileDataSize always equals the byte
    ''' count passed in.
    ''' </summary>
    Private Sub DoTransferFile_InsertIntoDatabase(VendorInvoiceGUID As Guid,
                                                  mutualImportPath As String,
                                                  fileName As String,
                                                  fileData As Byte())

        Dim schemaTemp As New DTO.Table.VendorInvoiceImportFileCESTemp.SchemaName
        Dim fileInfo As DTO.Table.VendorInvoiceImportFileCESTemp.DTOBasic

        Dim infoQuery As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        infoQuery.SearchGroup.Items.Add(
            New Item(schemaTemp.FnVendorInvoiceGUID, "=", VendorInvoiceGUID, DbType.Guid))
        infoQuery.SearchGroup.Items.Add(
            New Item(schemaTemp.FnFileName, "=", fileName, DbType.String))
        Using qryFileInfo As New DAODataCommand.StandardLoadByCriteria(Of DTO.Table.VendorInvoiceImportFileCESTemp.DTOBasic)(infoQuery)
            fileInfo = qryFileInfo.TryLoadFirst
        End Using

        If fileInfo Is Nothing Then
            Using cmdInsert As New DAODataCommand.StandardInsert(Of DTO.Table.VendorInvoiceImportFileCESTemp.DTOBasic)
                fileInfo = cmdInsert.NewDTO
                fileInfo.GUID = Guid.NewGuid
                fileInfo.VendorInvoiceGUID = VendorInvoiceGUID
                fileInfo.FileName = fileName
                fileInfo.MutualImportPath = mutualImportPath
                fileInfo.FileData = fileData
                fileInfo.FileDataSize = fileData.Length
                cmdInsert.Insert(fileInfo)
            End Using
        Else
            Using cmdUpdate As New DAODataCommand.StandardUpdate(Of DTO.Table.VendorInvoiceImportFileCESTemp.DTOBasic)
                fileInfo.MutualImportPath = mutualImportPath
                fileInfo.FileData = fileData
                fileInfo.FileDataSize = fileData.Length
                cmdUpdate.Update(fileInfo)
            End Using
        End If


    End Sub

    ''' <summary>
    ''' A fresh model state carries the original action key and the "SetProcessToRunNow" sub-action,
    ''' so the import manager process is told to run now rather than through the caller's state.
    ''' </summary>
    Private Sub RunCESNowFromServer(actionKey As String)
        Dim ms As New Utilities.ModelState(actionKey)
        ms.HashTable("CESMonitor.SubActionName") = "SetProcessToRunNow"
        ManageCESProcess(ms, "Vendor Media Import Manager")
    End Sub

    ''' <summary>
    ''' MediaType 3 (Excel) counts the rows of the first table read from the template's sheet, and
    ''' any failure there is rethrown as an invalid-XLSX error. Every other case, including no
    ''' template, counts text lines, minus one for a header only when the template says there is
    ''' one. Example: 101 lines with a header give 100, and an empty file with a header stays 0.
    ''' </summary>
    Private Function NumberOfRecordsFromFile(templateInfo As DTO.Table.VendorMediaImportTemplate.DTOBasic, fullFilePath As String) As Integer
        Dim uploadLineCount As Integer = 0

        If templateInfo IsNot Nothing AndAlso templateInfo.MediaType = 3 Then 'Excel
            Try
                Dim uploadXls As New DataFile.XLSX.Reader.TransferToDataset()

                Dim tableUpload As DataSet =
                    uploadXls.DoTransfer(fullFilePath, 1, templateInfo.SheetNumber)

                ' A reader returning no dataset counts as zero records instead of an error.
                If tableUpload Is Nothing Then Return 0

                uploadLineCount = tableUpload.Tables(0).Rows.Count
            Catch ex As Exception
                Throw New Exception("Not a valid XLSX file, could not be read.", ex)
            End Try
        Else
            uploadLineCount = File.ReadAllLines(fullFilePath).Length
            If templateInfo IsNot Nothing AndAlso templateInfo.FileHasHeader AndAlso uploadLineCount > 0 Then
                uploadLineCount = uploadLineCount - 1
            End If
        End If

        Return uploadLineCount
    End Function

#End Region

    ''' <summary>
    ''' Lets the client ask, before uploading, whether the file is already in the invoice's import
    ''' folder. It reports existence, relative location, record count and size. If counting or
    ''' reading the size fails, the file is deleted and an error asks for a retry, so a damaged copy
    ''' is never reported as present.
    ''' </summary>
    Private Sub DoCheckFileToUpload(p_modelState As Utilities.ModelState)
        Dim relatedGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("RelatedRecordGUID"))
        Dim invFileInfo = DAODataCommand.CommonQuery(Of DTO.Table.VendorInvoiceImportFile.DTOBasic).TrySingle(relatedGuid, "GUID")

        p_modelState.HashTable("DTOSingle") = invFileInfo
        If invFileInfo Is Nothing Then Exit Sub

        Dim invoiceInfo = DAODataCommand.CommonQuery(Of DTO.Table.VendorInvoice.DTOBasic).TrySingle(invFileInfo.VendorInvoiceGUID, "GUID")
        Dim fileName = ValidateFileNameOnly(ObjectToCStr(p_modelState.HashTable("UpdateKeys_UpdateFileName")))
        Dim templateInfo = DAODataCommand.CommonQuery(Of DTO.Table.VendorMediaImportTemplate.DTOBasic).TrySingle(Utilities.GuidHelper.ObjectToGuid(invFileInfo.VendorMediaImportTemplateGUID), "GUID")
        Dim lorvebexFolder = ObjectToCStr(Framework.SystemSetting.LoadStandard.GetString("Bill Distribution Folder Path from LORVEBEX"))
        ' Built the same way as in DoTransferFile, so the check looks where a completed upload is
        ' placed.
        Dim mutualPath As String = "\Import\" & invoiceInfo.InvoiceDate.Year & "\" & invoiceInfo.InvoiceDate.Month.ToString("D2") & "\" & invoiceInfo.InvoiceNumber & "\"

        Dim fileExists As Boolean = False
        Dim hasLocalVersion As Boolean = False
        Dim recordsFound As Integer = 0
        Dim fileSize As Long = 0

        'Check if file is located in LORVEBEX folder
        Dim fullFilePath = FileHelper.CombinePathAndFileName(lorvebexFolder & mutualPath, fileName)

        If File.Exists(fullFilePath) Then
            Try
                fileExists = True

                recordsFound = NumberOfRecordsFromFile(templateInfo, fullFilePath)

                Dim fInfo As New FileInfo(fullFilePath)
                fileSize = fInfo.Length

            Catch ex As Exception
                File.Delete(fullFilePath)
                Throw New Exception(String.Concat("Retry Import. Corrupted file which was already found on server was removed." & vbNewLine, fullFilePath), ex)
            End Try

        End If

        p_modelState.HashTable("FileExists") = fileExists
        p_modelState.HashTable("UpdateKeys_UpdateFileLocation") = mutualPath
        p_modelState.HashTable("NumberOfImported") = recordsFound
        p_modelState.HashTable("FileSize") = fileSize


    End Sub

    ''' <summary>
    ''' Sets the given status on every file of the invoice, but only for files currently
    ''' Ready_For_CES_Process, Upload_Cancelled or Not_Started; files in any other state keep their
    ''' status. The new status is a parameter, while the three filter values are inlined byte
    ''' literals.
    ''' </summary>
    Private Sub DoUpdateAllStatusOnInvoice(p_modelState As Utilities.ModelState)
        Dim relatedGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("RelatedRecordGUID"))
        Dim invFileNewStatusCode As DTO.Table.VendorInvoiceImportFile.Status = CByte(p_modelState.HashTable("StatusCode"))

        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdUpdateStatus As New DAOHelper.DAOCommandBuilder(helper)
        Dim schemaInvFile As New DTO.Table.VendorInvoiceImportFile.SchemaName

        cmdUpdateStatus.AddRawSQLText("UPDATE " & schemaInvFile.TableOrViewName & " SET ")
        cmdUpdateStatus.AddSQLExpression(schemaInvFile.FnStatus, "=", invFileNewStatusCode, DbType.Byte)
        cmdUpdateStatus.AddRawSQLText(" WHERE ")
        cmdUpdateStatus.AddSQLExpression(schemaInvFile.FnVendorInvoiceGUID, "=", relatedGuid, DbType.Guid)

        cmdUpdateStatus.AddRawSQLText(" AND (")
        cmdUpdateStatus.AddRawSQLText(schemaInvFile.FnStatus & " = '" & CByte(DTO.Table.VendorInvoiceImportFile.Status.Ready_For_CES_Process) & "' ")
        cmdUpdateStatus.AddRawSQLText(" OR ")
        cmdUpdateStatus.AddRawSQLText(schemaInvFile.FnStatus & " = '" & CByte(DTO.Table.VendorInvoiceImportFile.Status.Upload_Cancelled) & "' ")
        cmdUpdateStatus.AddRawSQLText(" OR ")
        cmdUpdateStatus.AddRawSQLText(schemaInvFile.FnStatus & " = '" & CByte(DTO.Table.VendorInvoiceImportFile.Status.Not_Started) & "' )")

        Dim cmd As System.Data.Common.DbCommand = cmdUpdateStatus.BuildDbCommand(True)

        helper.DB.ExecuteNonQuery(cmd)


    End Sub

    ''' <summary>
    ''' Offset 0 opens with FileMode.Create, truncating or creating the file for a new upload; any
    ''' other offset uses OpenOrCreate with read-write access so earlier chunks are kept.
    ''' FileShare.Read lets other readers open the file during writing, and open failures are
    ''' wrapped in one upload error.
    ''' </summary>
    Private Function GetUpdateFileHandle(fullFilePath As String, positionInFile As Long) As OpenFileInfo
        Dim tempPath As String = Path.GetTempPath
        Dim fInfo As FileInfo
        Dim noIo As Boolean = False

        Try
            fInfo = New FileInfo(fullFilePath)
            If positionInFile = 0 Then 'If this is the first Import call File then we should create it
                Return New OpenFileInfo(fInfo, fInfo.Open(FileMode.Create, FileAccess.Write, FileShare.Read))
            Else
                Return New OpenFileInfo(fInfo, fInfo.Open(FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.Read))
            End If
        Catch ex As Exception
            Throw New Exception("Failed to send data to import file on server.", ex)
        End Try

    End Function

    ''' <summary>
    ''' Pairs the FileInfo with its open stream so a single Using block closes the stream; disposing
    ''' clears both fields.
    ''' </summary>
    Private Class OpenFileInfo
        Implements IDisposable

        Public Stream As FileStream
        Public Info As FileInfo

        Public Sub New(p_info As FileInfo, p_stream As FileStream)
            Stream = p_stream
            Info = p_info
        End Sub

        ''' <summary>
        ''' Makes repeated Dispose calls no-ops; DoTransferFile disposes the stream through its own
        ''' Using as well as through this wrapper.
        ''' </summary>
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If Stream IsNot Nothing Then
                        Stream.Dispose()
                        Stream = Nothing
                    End If
                    Info = Nothing
                End If

            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class


End Class
