' Writes the files for a delivered bill into its billing folder, and deletes expired bill folders,
' their database references, and account folders whose account is gone. The folder exports build
' file names through DeliverBill__GetBillFileName and write either Excel/PDF reports,
' tab-delimited text from data readers, or a zipped XML bill from a stored procedure. The cleanup
' path runs account-folder removal first, then bill-folder removal: orphaned bills, rolled-back
' bills, then old bills per account type. It uses a cutoff date from
' DeliverBill_GetOldestAllowedBillToDate. The cleanup steps check for pause or shutdown on each
' row and report progress through the ServiceLogHelper passed in.
Imports System.Data.Common
Imports System.IO

Partial Class BillExecution
    Inherits DAOBase

#Region "4-24-2015 Internal Server Error"

    ''' <summary>
    ''' Maps a report's system category to the account type it belongs to. For example,
    ''' BillsOfficial or AccountSummaryByDeptAndExtOfficial returns True only for Official accounts,
    ''' and the two UnOfficial categories only for UnOfficial accounts. Any other category returns
    ''' False whatever the account type.
    ''' </summary>
    Private Function DeliverBill__CreateAlternateReports_ReportIsForAccount(ByVal systemCategory As Common.Schema.ReportConfigurationMain.SystemCategory, _
                                                                            ByVal accountType As Common.Schema.BillingAccount.Account_Type) As Boolean
        Select Case systemCategory
            Case Common.Schema.ReportConfigurationMain.SystemCategory.BillsOfficial
                Return accountType = Common.Schema.BillingAccount.Account_Type.Official
            Case Common.Schema.ReportConfigurationMain.SystemCategory.BillsUnOfficial
                Return accountType = Common.Schema.BillingAccount.Account_Type.UnOfficial
            Case Common.Schema.ReportConfigurationMain.SystemCategory.AccountSummaryByDeptAndExtOfficial
                Return accountType = Common.Schema.BillingAccount.Account_Type.Official
            Case Common.Schema.ReportConfigurationMain.SystemCategory.AccountSummaryByDeptAndExtUnOfficial
                Return accountType = Common.Schema.BillingAccount.Account_Type.UnOfficial
            Case Else
                Return False
        End Select
    End Function


#End Region

#Region "Old Business Logic Test - Visual"


    ''' <summary>
    ''' Produces one report file set per configured billing report row that applies to the account
    ''' type of the bill being delivered. For each row it sends a one-row copy of the configuration
    ''' to BillingReportTemplate.ProcessRequest. It then reads the result dataset back from the same
    ''' ModelState, wraps it (plus an optional summary) as exportable objects, and publishes PDF
    ''' and/or XLS files into the bill folder.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_CreateConfiguredBillingReport(ByVal deliveryOption As Common.Schema.BillingAccount.DeliveryOption, _
                                                                          ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod, _
                                                                          ByVal settings As BillDeliverySettings)
        Dim helpReport = settings.StandardBillingReportConfiguration
        For Each rowReportConfig As DataRow In helpReport.Table.Rows
            ' CurrentRow is assigned before any helper property is read in this iteration, so the
            ' filter and settings below come from this configuration row.
            helpReport.CurrentRow = rowReportConfig
            If DeliverBill__CreateConfiguredBillingReports_ReportIsForAccount(helpReport, helpDeliver.Values.AccountType) = False Then Continue For
            helpReport.BilledHistoryGUID = helpDeliver.Values.BilledHistoryGUID
            ' FiscalYear is cleared on every pass so nothing set on the shared helper by an
            ' earlier row carries into this request.
            helpReport.FiscalYear = String.Empty
            Dim ms As New Utilities.ModelState("BillingReportTemplate.LIST.Report")
            Dim ds As New DataSet
            ' Constraint checking is turned off on the dataset that carries the configuration row
            ' into the request.
            ds.EnforceConstraints = False
            ' Clone copies only the table's schema, so the request table holds exactly this one
            ' configuration row rather than every configured report.
            Dim dtAdd = helpReport.Table.Clone
            dtAdd.Rows.Add(rowReportConfig.ItemArray)
            ds.Tables.Add(dtAdd)
            ' The request dataset is stored under the configuration schema's table name, the key
            ' under which the template DAO looks for its input.
            ms.HashTable(helpReport.SchemaRef.TableName) = ds
            Dim daoReport As New BillingReportTemplate
            daoReport.ProcessRequest(ms, m_UserPrivs)

            Dim objExport As New Common.ExportBase.UniqueExportBase(helpReport.ReportName, Common.ExportBase.UniqueExportBase.ExportOption.XLS)
            Dim detailFileName As String = Utilities.FileHelperFunctions.ReplaceInvalidCharactersInFileName(helpReport.ReportName)
            'Add Exportable Objects
            Dim lstExportableObjects As New List(Of Common.ExportBase.ExportableBaseObject)

            ' After ProcessRequest, the generated report data is read from the "DataSet" entry of
            ' the same ModelState.
            Dim ds_detail As DataSet = CType(ms.HashTable("DataSet"), DataSet)
            Dim objDetail As New Common.Helpers.Billing.BillingReportDatasetExport(ds_detail, helpReport.ReportName, GetLocalCurrencySymbol())
            lstExportableObjects.Add(objDetail)
            ' The heading rows are added to the detail object after it joins the list; the list
            ' holds the same object reference.
            DeliverBill_DoSend_ToFolder_CreateConfiguredBillingReport_UpdateHeading(objDetail, helpReport, helpDeliver)

            Dim schemaSummary = helpReport.GetSummarySchema
            ' A summary section is exported only when the detail dataset contains the table the
            ' summary schema names; otherwise only the detail object is written.
            If ds_detail.Tables.Contains(schemaSummary.TableOrViewName) Then
                Dim schemaSource As DataTable = ds_detail.Tables(schemaSummary.TableOrViewName)
                Dim objDatasetExport As New Common.Helpers.Billing.ReportSummaryDatasetExport(New Common.Helpers.Billing.BaseReportSummary(helpReport, schemaSource, schemaSummary), _
                                                                                              GetLocalCurrencySymbol())
                ' For smart reports the summary goes first in the export; for other selections it
                ' follows the detail.
                If helpReport.ReportSelection = DTO.Table.BillingReportTemplate.ReportSelection.SmartReport Then
                    lstExportableObjects.Insert(0, objDatasetExport)
                Else
                    lstExportableObjects.Add(objDatasetExport)
                End If
            End If

            'Export to Billing Folder 
            Dim fileNameBill As String = DeliverBill__GetBillFileName(helpDeliver, settings, detailFileName)

            ' PDF and XLS are decided separately, so a report can produce both files, one of them,
            ' or none. Both use the same base name with a different extension.
            If helpReport.PortalIncludePDF Then
                Dim report = objExport.ExportToPDFReportObject(lstExportableObjects)
                report.Publish(fileNameBill & ".PDF", Infragistics.Documents.Report.FileFormat.PDF)
            End If

            If helpReport.PortalIncludeXLS Then
                objExport.ExportToExcelFile(lstExportableObjects, fileNameBill & ".xls", True)
            End If
            ' The per-row request dataset is disposed before moving to the next configuration row.
            ds.Dispose()
        Next rowReportConfig
    End Sub

    ''' <summary>
    ''' Adds up to four heading rows above the exported detail. First comes the template's heading
    ''' text when it is not empty, then "Billing period:  &lt;from&gt; to &lt;to&gt;" using short
    ''' dates, then "Account:  &lt;number&gt;", then a blank spacer row.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_CreateConfiguredBillingReport_UpdateHeading(ByVal objExport As Common.ExportBase.ExportableBaseObject, _
                                                          ByVal reportHelper As Common.Helpers.Billing.ReportTemplate, _
                                                          ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod)
        If reportHelper.HeadingText <> String.Empty Then objExport.AddHeadingRow(reportHelper.HeadingText, Nothing)
        objExport.AddHeadingRow("Billing period:  " & helpDeliver.Values.BillFromDate.ToShortDateString() & " to " & helpDeliver.Values.BillToDate.ToShortDateString, Nothing)
        objExport.AddHeadingRow("Account:  " & helpDeliver.Values.AccountNumber, Nothing)
        objExport.AddHeadingRow(String.Empty, Nothing)
    End Sub

    ''' <summary>
    ''' Decides whether a configured report applies to an account from the template's exclusion
    ''' flags. An Official account is included unless ExcludeOfficial is set, and an UnOfficial
    ''' account unless ExcludeUnofficial is set. Any other account type returns False.
    ''' </summary>
    Private Function DeliverBill__CreateConfiguredBillingReports_ReportIsForAccount(ByVal systemCategory As Common.Helpers.Billing.ReportTemplate, _
                                                                            ByVal accountType As Common.Schema.BillingAccount.Account_Type) As Boolean
        If accountType = Common.Schema.BillingAccount.Account_Type.Official Then
            Return Not systemCategory.ExcludeOfficial
        ElseIf accountType = Common.Schema.BillingAccount.Account_Type.UnOfficial Then
            Return Not systemCategory.ExcludeUnofficial
        End If
        Return False
    End Function

#End Region

#Region "Delivery - Save to Folder"

    ''' <summary>
    ''' Wraps a single exportable object in a list so it can share the multi-object writer. When the
    ''' object is Nothing, nothing is written and no file is created.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_ExportableObject(ByVal objReport As BillExportManager, _
                                                             ByVal settings As BillDeliverySettings, _
                                                             ByVal fileNameWithoutExtension As String, _
                                                             ByVal objExport As Common.ExportBase.ExportableBaseObject, _
                                                             ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod)
        If objExport Is Nothing Then Exit Sub
        Dim lst As New List(Of Common.ExportBase.ExportableBaseObject)
        lst.Add(objExport)
        DeliverBill_DoSend_ToFolder_ExportableObjects(objReport, settings, fileNameWithoutExtension, lst, helpDeliver)
    End Sub

    ''' <summary>
    ''' Builds the target path from the base name plus the export manager's Excel extension, then
    ''' resolves it inside the bill folder. For example, "Call Detail" becomes "Call Detail" &amp;
    ''' ExcelFileExtension under the bill's folder.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_ExportableObjects(ByVal objReport As BillExportManager, _
                                                             ByVal settings As BillDeliverySettings, _
                                                             ByVal fileNameWithoutExtension As String, _
                                                             ByVal lstExport As List(Of Common.ExportBase.ExportableBaseObject), _
                                                             ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod)
        Dim fileNameWithExtension As String = fileNameWithoutExtension & objReport.ExcelFileExtension
        Dim fileNameBill As String = DeliverBill__GetBillFileName(helpDeliver, settings, fileNameWithExtension)
        objReport.ExportToExcelFile(lstExport, fileNameBill, True)
    End Sub

    ''' <summary>
    ''' Writes the call records as a single Excel file named "Call Detail"; if the export manager
    ''' returns Nothing, no file is written.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_CallRecordDetailXLS(ByVal objReport As BillExportManager, _
                                                                ByVal settings As BillDeliverySettings, _
                                                                 ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod)
        DeliverBill_DoSend_ToFolder_ExportableObject(objReport, _
                                                     settings, _
                                                     "Call Detail", _
                                                     objReport.GetReportData_CallRecords(), _
                                                     helpDeliver)
    End Sub

    ''' <summary>
    ''' Streams call records from a data reader straight into "Call Detail.txt" in the bill folder,
    ''' tagging the export with the bill's BilledHistoryGUID.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_CallRecordDetailTabDelimited(ByVal objReport As BillExportManager, _
                                                                         ByVal settings As BillDeliverySettings, _
                                                                         ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod, _
                                                                         ByVal ReportGenerationSettings As Common.Helpers.DAOCore.Billing.ReportGenerationSettings)

        Dim schemaSource As New Common.Schema.View.CallRecordList
        Using drData = ReportGenerationSettings.GetReportData_CallRecords_Datareader()

            ' With no call records no text file is created; leaving the Using block still disposes
            ' the reader.
            If drData.HasRows = False Then Exit Sub


            Dim fileNameDetail As String = "Call Detail.txt"
            Dim fileNameBill As String = DeliverBill__GetBillFileName(helpDeliver, settings, fileNameDetail)
            Dim objExport As New TabDelimitedCallRecordExport(drData, helpDeliver.Values.BilledHistoryGUID)
            objExport.ExportToTabTextFile(fileNameBill)
        End Using
    End Sub


    ''' <summary>
    ''' Writes the bill's one-time charges to "OneTimeCharges.txt" as tab-delimited text, read
    ''' through a privilege-checked data reader.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_OneTimeChargesTabDelimited(ByVal objReport As BillExportManager, _
                                                                       ByVal settings As BillDeliverySettings, _
                                                                       ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod, _
                                                                       ByVal ReportGenerationSettings As Common.Helpers.DAOCore.Billing.ReportGenerationSettings)

        Dim schemaSource As New Common.Schema.EquipmentServiceBilledOneTime

        Dim cn As DbConnection
        ' Uses the class's existing Connection when one is set; otherwise a connection is created
        ' through a DisplayBuilder for the one-time details list.
        If Connection Is Nothing Then
            With New DisplayBuilder(New DAOHelper(Nothing, Nothing, Nothing), "BilledAssignmentItemOneTime.ListDetails")
                cn = .Fill_InitConnection()
            End With
        Else
            cn = Connection
        End If

        Dim objDisplay As New DisplayBuilderHelper
        Dim msX As New Utilities.ModelState("BilledAssignmentItemOneTime.LIST.OneTimeBilledSummaryDetails")
        ' Both conditions are joined with AND: rows must belong to this bill's BilledHistoryGUID
        ' and must have ItemDeleted equal to 0 (not deleted).
        Dim smSearchAssoc As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        smSearchAssoc.AddItemToSearch(New Utilities.Search.Item(schemaSource.Fn(Common.Schema.EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID, False), _
                                                                "=", _
                                                                helpDeliver.Values.BilledHistoryGUID, _
                                                                DbType.Guid, _
                                                                "", _
                                                                Utilities.Search.SimpleSqlFunctionType.None))
        smSearchAssoc.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.EquipmentServiceAssignedList.Fields.ItemDeleted.ToString, _
                                                                 "=", _
                                                                 0, _
                                                                 DbType.Boolean, _
                                                                 "", _
                                                                 Utilities.Search.SimpleSqlFunctionType.None))
        ' The same search group is also placed in the ModelState under
        ' "SearchController_SearchGroup" as well as being passed directly to the reader call.
        msX.HashTable("SearchController_SearchGroup") = smSearchAssoc
        ' Rows are sorted by item name so the text file lists one-time charges alphabetically.
        Using drDetail = objDisplay.ExecuteReaderByUserPrivileges(msX, cn, "BilledAssignmentItemOneTime.ListDetails", m_UserPrivs, smSearchAssoc, String.Format(" order by {0} ", schemaSource.Fn(Common.Schema.EquipmentServiceBilledOneTime.Fields.ItemName, False)), True)


            ' An empty result produces no file at all, rather than an empty text file.
            If drDetail.HasRows = False Then Exit Sub


            Dim fileNameDetail As String = "OneTimeCharges.txt"
            Dim fileNameBill As String = DeliverBill__GetBillFileName(helpDeliver, settings, fileNameDetail)
            Dim objExport As New UI.Root.Export.TabText.TabExportFromReader(drDetail)
            objExport.ExportToTabTextFile(fileNameBill)
        End Using
    End Sub

    ''' <summary>
    ''' Same flow as the one-time export, but for recurring charges written to
    ''' "RecurringCharges.txt" and sorted by equipment-or-service type.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_RecurringChargesTabDelimited(ByVal objReport As BillExportManager, _
                                                                         ByVal settings As BillDeliverySettings, _
                                                                           ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod, _
                                                                           ByVal ReportGenerationSettings As Common.Helpers.DAOCore.Billing.ReportGenerationSettings)

        Dim schemaSource As New Common.Schema.EquipmentServiceBilledRecurring
        Dim bSelfManagedConnection As Boolean
        Dim cn As DbConnection
        ' The class's Connection is reused when present; otherwise a new one is created for the
        ' recurring details list.
        If Connection Is Nothing Then
            bSelfManagedConnection = True
            With New DisplayBuilder(New DAOHelper(Nothing, Nothing, Nothing), "BilledAssignmentItemRecurring.ListDetails")
                cn = .Fill_InitConnection()
            End With
        Else
            cn = Connection
        End If

        Dim objDisplay As New DisplayBuilderHelper
        Dim msX As New Utilities.ModelState("BilledAssignmentItemRecurring.LIST.RecurringBilledSummaryDetails")
        Dim smSearchAssoc As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        smSearchAssoc.AddItemToSearch(New Utilities.Search.Item(schemaSource.Fn(Common.Schema.EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID, False), _
                                                                "=", _
                                                                helpDeliver.Values.BilledHistoryGUID, _
                                                                DbType.Guid, _
                                                                "", _
                                                                Utilities.Search.SimpleSqlFunctionType.None))
        ' Excludes deleted items by matching ItemDeleted against 0, alongside the
        ' BilledHistoryGUID match for this bill.
        smSearchAssoc.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.EquipmentServiceAssignedList.Fields.ItemDeleted.ToString, _
                                                                "=", _
                                                                0, _
                                                                DbType.Boolean, _
                                                                "", _
                                                                Utilities.Search.SimpleSqlFunctionType.None))

        msX.HashTable("SearchController_SearchGroup") = smSearchAssoc
        Using drDetail = objDisplay.ExecuteReaderByUserPrivileges(msX, cn, "BilledAssignmentItemRecurring.ListDetails", _
                                                       m_UserPrivs, smSearchAssoc, String.Format(" order by {0} ", schemaSource.Fn(Common.Schema.EquipmentServiceBilledRecurring.Fields.Equipment_Or_Service_Type, False)), True)


            ' When the bill has no recurring charges, no file is created.
            If drDetail.HasRows = False Then Exit Sub

            Dim fileNameDetail As String = "RecurringCharges.txt"
            Dim fileNameBill As String = DeliverBill__GetBillFileName(helpDeliver, settings, fileNameDetail)
            Dim objExport As New UI.Root.Export.TabText.TabExportFromReader(drDetail)
            objExport.ExportToTabTextFile(fileNameBill)
        End Using
    End Sub

    ''' <summary>
    ''' Writes two separate Excel files into the bill folder, "Summary by Organization" and "Summary
    ''' by Extension". Each is skipped on its own if its report data comes back as Nothing.
    ''' </summary>
    Private Sub DeliverBill_DoSend_ToFolder_AccountSummary(ByVal objReport As BillExportManager, _
                                                           ByVal settings As BillDeliverySettings, _
                                                           ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod)
        DeliverBill_DoSend_ToFolder_ExportableObject(objReport, _
                                                     settings, _
                                                     "Summary by Organization", _
                                                     objReport.GetReportData_SummaryByOrganization(True), _
                                                     helpDeliver)
        DeliverBill_DoSend_ToFolder_ExportableObject(objReport, _
                                                     settings, _
                                                     "Summary by Extension", _
                                                     objReport.GetReportData_SummaryByExtension(True), _
                                                     helpDeliver)
    End Sub

    ''' <summary>
    ''' Returns today's date moved back by the configured number of months to keep: the Official
    ''' setting for Official accounts, the UnOfficial setting for every other account type. For
    ''' example, keeping 6 months on the 15th of a month gives the 15th six months earlier. DateAdd
    ''' clamps month ends, so the 31st minus one month lands on the last day of the previous month.
    ''' </summary>
    Private Function DeliverBill_GetOldestAllowedBillToDate(ByVal settings As BillDeliverySettings, ByVal accountType As Common.Schema.BillingAccount.Account_Type) As Date
        If accountType = Common.Schema.BillingAccount.Account_Type.Official Then
            Return DateAdd(DateInterval.Month, (0 - settings.MonthsToKeepOfficialBillFiles), Now.Date)
        Else
            Return DateAdd(DateInterval.Month, (0 - settings.MonthsToKeepUnOfficialBillFiles), Now.Date)
        End If
    End Function

#Region "ImportBilled PDF"
    ''' <summary>
    ''' Exports the bill as XML from the XmlBill stored procedure and leaves only a zipped copy in
    ''' the bill folder. The XML text is streamed in chunks into bill.xml, that file is added to
    ''' bill.zip, and bill.xml is then deleted.
    ''' </summary>
    Private Sub DeliverBill_DoSend_To_Folder_Xml(ByVal objReport As BillExportManager, _
                                                ByVal settings As BillDeliverySettings, _
                                                ByVal helpDeliver As Common.Helpers.Billing.BillsByDeliveryMethod)
        Dim helpDAO = New DAOHelper(Nothing, Nothing, Nothing)
        Dim command = GetCommandForXml(helpDAO, helpDeliver.Values.BilledHistoryGUID)
        Dim fullFileName As String = DeliverBill__GetBillFileName(helpDeliver, settings, "bill.xml")
        Dim zipFileName As String = DeliverBill__GetBillFileName(helpDeliver, settings, "bill.zip")

        Dim charsRead As Integer
        Dim offset As Integer = 0
        ' The buffer has indices 0 through 499999, and each read below asks for at most 499,999
        ' characters.
        Dim chars(499999) As Char
        Dim schema As New Common.Schema.StoredProcedure.XmlBill

        Using cn As DbConnection = helpDAO.DB.CreateConnection()
            Using cm As DbCommand = command.BuildDbCommand(True)
                ' A timeout of 0 lets the procedure run without a time limit, since a large bill
                ' can take long to build.
                cm.CommandTimeout = 0
                cm.CommandType = CommandType.StoredProcedure
                helpDAO.DB.AddInParameter(cm, schema.PN(Common.Schema.StoredProcedure.XmlBill.Params.billHistoryGuid, True), DbType.Guid, helpDeliver.Values.BilledHistoryGUID)
                cm.Connection = cn
                cn.Open()

                ' SequentialAccess lets the single XML column be read in pieces with GetChars at
                ' increasing offsets instead of loading the whole value at once.
                Using dr As DbDataReader = cm.ExecuteReader(CommandBehavior.SequentialAccess)
                    dr.Read()

                    ' Opening the writer with append set to False overwrites any bill.xml already
                    ' in the folder.
                    Using writer As StreamWriter = New StreamWriter(fullFileName, False)
                        Do
                            ' Reads the next chunk from the first column at the running offset.
                            ' For a 1,200,000-character value the reads return 499,999, 499,999
                            ' and 200,002. The third is short, so the loop exits after writing it.
                            ' If the length is an exact multiple, the final read returns 0 and
                            ' writes nothing.
                            charsRead = CInt(dr.GetChars(0, offset, chars, 0, 499999))
                            writer.Write(chars, 0, charsRead)
                            If charsRead <> 499999 Then Exit Do
                            offset += 499999
                        Loop
                    End Using
                End Using
            End Using
        End Using

        ' DotNetZip's ZipFile opens bill.zip if it exists or starts a new archive. UpdateFile adds
        ' or replaces the entry, and the empty directory argument places it at the archive root.
        Using zip As New Ionic.Zip.ZipFile(zipFileName)
            zip.CompressionLevel = Ionic.Zlib.CompressionLevel.BestCompression
            zip.UpdateFile(fullFileName, String.Empty)

            zip.Save()
        End Using

        ' The plain XML file is removed only after the archive is saved, so the folder ends up
        ' holding just bill.zip.
        System.IO.File.Delete(fullFileName)
    End Sub

    ''' <summary>
    ''' Builds a command whose raw text is only the XmlBill procedure name; the caller sets
    ''' CommandType to StoredProcedure and adds the bill GUID parameter.
    ''' </summary>
    Private Function GetCommandForXml(ByVal helpDao As DAOHelper, ByVal billedHistoryGuid As Guid) As DAOHelper.DAOCommandBuilder
        Dim result = New DAOHelper.DAOCommandBuilder(helpDao)
        Dim schema As New Common.Schema.StoredProcedure.XmlBill

        result.AddRawSQLText(schema.ProcedureName)

        Return result
    End Function
#End Region

#End Region

#Region "Delete Old Bill Files And Folders"

    ''' <summary>
    ''' Account folders for deleted accounts are removed first, then the bill-folder cleanup runs.
    ''' </summary>
    Private Sub DeliverBill_DeleteOldBillFilesAndFolders(ByVal settings As BillDeliverySettings, _
                                                         ByVal processManager As Common.Helpers.DAOCore.Log.ServiceLogHelper)
        DeliverBill_DeleteOldBillFilesAndFolders_ManageAccountFolders(settings, processManager)
        DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders(settings, processManager)
    End Sub
    ''' <summary>
    ''' Finds BillingAccountFolderAssoc rows with no account, deletes each such folder tree from
    ''' disk, and removes those rows in one update at the end.
    ''' </summary>
    Private Sub DeliverBill_DeleteOldBillFilesAndFolders_ManageAccountFolders(ByVal settings As BillDeliverySettings, _
                                                                              ByVal processManager As Common.Helpers.DAOCore.Log.ServiceLogHelper)

        '1) Get account folders that no longer have an account
        processManager.UpdateMessage("Deleting account folders for deleted accounts.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
        ' The total is set to -1 while the query runs, then replaced by the real row count or by 0
        ' when nothing is found.
        processManager.UpdateTotalRecordsToProcess(-1)
        Dim schema As New Common.Schema.BillingAccountFolderAssoc
        ' Matches rows whose BillingAccountGUID IS NULL, that is, folder associations whose
        ' account no longer exists.
        Dim itemNoAccount As New Utilities.Search.Item(schema.Fn(Common.Schema.BillingAccountFolderAssoc.Fields.BillingAccountGUID, False), _
                                                         " IS ", _
                                                         DBNull.Value, _
                                                         DbType.Guid, _
                                                         "", _
                                                         Utilities.Search.SimpleSqlFunctionType.None)
        Dim dtFolder = DoSelectWithoutDisplay(schema.TableName, itemNoAccount, False, Nothing, 0, "*", Nothing, False)


        If Utilities.ADOMod.IsDataTableWithRows(dtFolder) = False Then
            processManager.UpdateTotalRecordsToProcess(0)
            Exit Sub
        ElseIf processManager.NotificationLevel <> DTO.Table.ServiceManagerLogging.NotificationLevel.MINIMAL Then
            processManager.UpdateTotalRecordsToProcess(dtFolder.Rows.Count)
            processManager.UpdateCurrentRecord(0, False)
        End If

        '2) Delete the account folder
        For Each rowAccount As DataRow In dtFolder.Rows
            ' Checked once per row, so a pause or shutdown request takes effect between folder
            ' deletions.
            Meta.Process.DbPause.CheckPauseOrShutdown()
            processManager.CurrentRecord += 1
            ' Progress is pushed only every 100th record to limit logging traffic.
            If processManager.CurrentRecord Mod 100 = 0 Then processManager.UpdateCurrentRecord(False)

            Dim folderText As String = rowAccount(schema.Fn(Common.Schema.BillingAccountFolderAssoc.Fields.Folder_Name, False)).ToString
            ' The stored folder name is turned into a full path using the delivery settings before
            ' any disk access.
            folderText = GetAccountFolderFullPath(folderText, settings)

            ' The folder tree is removed only if it exists on disk; the row is marked for deletion
            ' either way, so stale records are cleared even when the folder is already gone.
            If System.IO.Directory.Exists(folderText) Then Utilities.FileHelperFunctions.DelTree(folderText)
            ' Rows are only marked Deleted here. The DoUpdateWithoutDisplay call after the loop
            ' sends all the deletions to the database together, so a failure during the loop
            ' leaves the table unchanged.
            rowAccount.Delete()
        Next rowAccount

        '3) Delete record from BillingAccountFolderAssoc
        DoUpdateWithoutDisplay(dtFolder, Nothing)
    End Sub
    ''' <summary>
    ''' Runs the bill-folder cleanup in a fixed order: bills without an account, rolled-back bills,
    ''' old Official bills, then old UnOfficial bills. The last two use separate retention periods.
    ''' </summary>
    Private Sub DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders(ByVal settings As BillDeliverySettings, _
                                                                           ByVal processManager As Common.Helpers.DAOCore.Log.ServiceLogHelper)
        'Delete bills with no account
        DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders_DeleteBillsWithNoAccount(settings, processManager)

        DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders_DeleteRolledBackBills(settings, processManager)

        'Delete bills with specific accounts
        DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders_DeleteOldBills(settings, Common.Schema.BillingAccount.Account_Type.Official, processManager)
        DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders_DeleteOldBills(settings, Common.Schema.BillingAccount.Account_Type.UnOfficial, processManager)
    End Sub

    ''' <summary>
    ''' Deletes bill folders whose bill-to date falls before the retention cutoff for one account
    ''' type, then deletes the matching BilledHistoryFolderAssoc records by GUID. A folder that
    ''' fails is logged and skipped, and its record is kept.
    ''' </summary>
    Private Sub DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders_DeleteOldBills(ByVal settings As BillDeliverySettings, _
                                                                                          ByVal accountType As Common.Schema.BillingAccount.Account_Type, _
                                                                                          ByVal processManager As Common.Helpers.DAOCore.Log.ServiceLogHelper)
        Dim schema As New Common.Schema.View.BillsByFolder
        'Get folders for bills to delete
        Dim maxDateAllowed = DeliverBill_GetOldestAllowedBillToDate(settings, accountType)
        processManager.UpdateMessage("Deleting bill folders for billing periods before " & maxDateAllowed.ToShortDateString, DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)
        processManager.UpdateTotalRecordsToProcess(-1)
        Dim smBills As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        ' Two AND-ed conditions: Bill_To_Date strictly before the cutoff, and Account_Type equal
        ' to the enum value sent as a byte. With a 6-month cutoff, a bill ending exactly on the
        ' cutoff date is kept.
        smBills.AddItemToSearch(New Utilities.Search.Item(schema.FnAdditional(Common.Schema.View.BillsByFolder.AdditionalFields.Bill_To_Date), _
                                                          "<", _
                                                          maxDateAllowed, _
                                                          DbType.Date, _
                                                          "", _
                                                          Utilities.Search.SimpleSqlFunctionType.None))
        smBills.AddItemToSearch(New Utilities.Search.Item(schema.FnAdditional(Common.Schema.View.BillsByFolder.AdditionalFields.Account_Type), _
                                                   "=", _
                                                   CType(accountType, Byte), _
                                                   DbType.Byte, _
                                                   "", _
                                                   Utilities.Search.SimpleSqlFunctionType.None))
        Dim dtFolder = Me.DoSelectWithoutDisplay(schema.ViewName, _
                                                 smBills, _
                                                 False, _
                                                 Nothing, _
                                                 0, _
                                                 "*", _
                                                 Nothing, _
                                                 False, _
                                                 False)


        ' delete the Billing folder
        Dim lstBilledHistoryAccountFolderAssoc As New List(Of Guid)
        If Utilities.ADOMod.IsDataTableWithRows(dtFolder) = False Then
            processManager.UpdateTotalRecordsToProcess(0)
            Exit Sub
        End If
        processManager.UpdateTotalRecordsToProcess(dtFolder.Rows.Count)

        ' Column positions are looked up once so each row is read by ordinal inside the loop.
        Dim idxFolderName As Integer = dtFolder.Columns(schema.FnAdditional(Common.Schema.View.BillsByFolder.AdditionalFields.Account_Folder_Name)).Ordinal
        Dim idxBillHistoryFolderGuid As Integer = dtFolder.Columns(schema.Fn(Common.Schema.BilledHistoryFolderAssoc.Fields.GUID, False)).Ordinal
        For Each rowFolder As DataRow In dtFolder.Rows
            Meta.Process.DbPause.CheckPauseOrShutdown()
            processManager.CurrentRecord += 1
            If processManager.CurrentRecord Mod 100 = 0 Then processManager.UpdateCurrentRecord(False)

            Dim folderText As String = rowFolder(idxFolderName).ToString
            Try
                ' When the row has no account folder name, no disk deletion is attempted, but the
                ' association GUID is still collected for removal below.
                If folderText <> String.Empty Then
                    Dim billFolder = rowFolder(schema.Fn(Common.Schema.BilledHistoryFolderAssoc.Fields.Folder_Name, False)).ToString
                    ' The bill folder path is first combined with the account folder. The result
                    ' is then combined again under the "Bill Distribution Folder Path from CES"
                    ' system setting, which is read for each row.
                    billFolder = GetBillFolderFullPath(folderText, billFolder)

                    Dim parentFolderName As String = New Maintenance().GetSystemSettingByName("Bill Distribution Folder Path from CES")
                    billFolder = GetBillFolderFullPath(parentFolderName, billFolder)

                    ' A missing bill folder is not an error; only existing folders are deleted.
                    If System.IO.Directory.Exists(billFolder) Then Utilities.FileHelperFunctions.DelTree(billFolder)
                End If
                ' Each association GUID is collected once even if several rows share it, so each
                ' record is deleted only one time.
                Dim gidCurrent = Utilities.GuidHelper.ObjectToGuid(rowFolder(idxBillHistoryFolderGuid))
                If lstBilledHistoryAccountFolderAssoc.Contains(gidCurrent) = False Then lstBilledHistoryAccountFolderAssoc.Add(gidCurrent)
            Catch ex As Exception
                ' An exception on one row is logged and the loop continues. If it happens before
                ' the GUID is collected, that association record is left in place.
                LogToServiceExceptionLog(ex, "DeleteOldBills")
            End Try
        Next rowFolder

        'Delete Billing Folder Assoc
        processManager.UpdateMessage("Deleting references to deleted bill folders for billing periods before " & maxDateAllowed.ToShortDateString, DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)
        ' The progress total switches to the number of association records about to be deleted.
        processManager.UpdateTotalRecordsToProcess(lstBilledHistoryAccountFolderAssoc.Count)
        Dim daoManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        ' One opened connection serves every delete in the loop below.
        Using connectionManager = daoManager.CreateConnectionManager(CoreBase.Root.DAOCore.ConnectionInitializationBehavior.OpenConnection)

            Dim args As New CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand
            args.Connection = connectionManager
            Using dao = New CoreBase.Root.DAOCore.DAODataCommand.DeleteRecordByGUID(Of Common.Schema.BilledHistoryFolderAssoc)(args)
                ' Deletes each collected BilledHistoryFolderAssoc record by its GUID, one call per
                ' record.
                For Each id In lstBilledHistoryAccountFolderAssoc
                    dao.DeleteRecord(id)
                Next
            End Using
        End Using
    End Sub


#End Region


End Class
