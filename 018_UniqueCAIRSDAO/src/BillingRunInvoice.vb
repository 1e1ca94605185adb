' Handles billing period invoices. It adds list actions for import files, imported call totals,
' call charge totals and the call filters tied to an invoice's import file. On update, it first
' copies the submitted invoice rows into matching vendor invoice records, then runs the base
' update. The call filter list is built as raw SQL and returned through the model state's
' "DataSet" entry instead of a display class.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema
Public Class BillingRunInvoice
	Inherits DAOBase
       Private Shared m_actionClass As Common.Actions.BillingRunInvoice
       Public Sub New()
           MyBase.New(Settings())

       End Sub

	Private Shared Function Settings() As DAOBaseHelper
           m_actionClass = New Common.Actions.BillingRunInvoice()
           Dim helper As New DAOBaseHelper(m_actionClass, "Billing Run Invoice")
		helper.SourceSchema = New Common.Schema.BillingPeriodInvoice()
           helper.Displays.InsertUpdate = "BillingRunInvoice.InsertUpdate"
		helper.Displays.ListClass = New Common.Display.Keys.BillingRunInvoice.DisplayList()
		Return helper
       End Function

       ''' <summary>
       ''' The three aggregate and file lists reuse DoList with their own display classes. The call
       ''' filter key goes to a hand-built query, and unknown keys go to the base class.
       ''' </summary>
       Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
           Select Case p_modelState.ActionKey
               Case "BillingRunInvoice.LIST.ImportFiles"
                   DoListImportFiles(p_modelState)
               Case "BillingRunInvoice.LIST.ImportedCallChargeTotalsAggregate"
                   DoListImportedCallChargeTotalsAggregate(p_modelState)
               Case "BillingRunInvoice.LIST.ImportedCallTotalsAggregate"
                   DoListImportedCallTotalsAggregate(p_modelState)
               Case "BillingRunInvoice.LIST.CallFilters"
                   DoListCallFilters(p_modelState)
               Case Else
                   MyBase.ManageCustomActionKey(p_modelState)
           End Select
       End Sub

       Private Sub DoListCallFilters(p_modelState As Utilities.ModelState)
           'This special list takes a union of all of the existing call filters.
           Dim dtoBillingPeriodInvoiceImportFileSchema As New DTO.Table.BillingPeriodInvoiceImportFile.SchemaName
           Dim dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema As New DTO.Table.BillingPeriodInvoiceImportFileAssociatedFilters.SchemaName
           Dim dtoSiteSchema As New DTO.Table.Site.SchemaName
           Dim dtoSwitchSchema As New DTO.Table.Switch.SchemaName
           Dim dtoUCECallTypesSchema As New DTO.Table.UCECallTypes.SchemaName
           ' "GUID" is the billing period invoice; only the first import file linked to it is
           ' used.
           Dim billingPeriodInvoiceGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
           Dim ImportFileGuid As Guid
           Using importFileLoader As New Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.BillingPeriodInvoiceImportFile.DTOBasic)
               importFileLoader.SearchGuidFieldName = dtoBillingPeriodInvoiceImportFileSchema.FnBillingPeriodVendorInvoiceGUID(False)
               Dim importFile As DTO.Table.BillingPeriodInvoiceImportFile.DTOBasic = importFileLoader.TryLoadFirst(billingPeriodInvoiceGuid)
               ' With no import file, ImportFileGuid keeps its default Guid value and the queries
               ' below still run with it.
               If importFile IsNot Nothing Then ImportFileGuid = importFile.GUID
           End Using


           ' A helper with no settings is used only for its command builder and database
           ' connection; the builder collects the text and parameters of all three SELECTs.
           Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
           Dim builder As New DAOHelper.DAOCommandBuilder(helper)
           ' Each arm returns a literal label column, [Filter Type], beside the joined table's
           ' value as Filter. The label is the field name; for switch and call type, underscores
           ' become spaces.
           Dim sql = (String.Format("SELECT '{0}' AS [Filter Type], {1} as Filter 
            FROM {2} INNER JOIN {3} ON {4} = {5}",
               dtoSiteSchema.FnSite(False).ToString(),
               dtoSiteSchema.FnSite(False),
               dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.TableOrViewName(),
               dtoSiteSchema.TableOrViewName(),
               dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.FnAssociatedGUID(False),
               dtoSiteSchema.FnGUID(True)))
           builder.AddRawSQLText(sql)
           ' Each arm gets its own WHERE and its own parameter bound to the import file GUID.
           ' Without this, the later UNION ALL arms would return filters of every import file.
           builder.AddWhereClause()
           builder.AddSQLExpression(dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.FnBillingPeriodInvoiceImportFileGUID(False), "=", ImportFileGuid, DbType.Guid)

           ' UNION ALL keeps duplicate rows, so a filter associated twice is listed twice.
           sql = (String.Format(" UNION ALL SELECT '{0}' AS [Filter Type], {1} as Filter 
            FROM {2} INNER JOIN {3} ON {4} = {5}",
               Replace(dtoSwitchSchema.FnSwitchName(False).ToString(), "_", " "),
               dtoSwitchSchema.FnSwitchName(False),
               dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.TableOrViewName(),
               dtoSwitchSchema.TableOrViewName(),
               dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.FnAssociatedGUID(False),
               dtoSwitchSchema.FnGUID(True)))
           builder.AddRawSQLText(sql)
           builder.AddWhereClause()
           builder.AddSQLExpression(dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.FnBillingPeriodInvoiceImportFileGUID(False), "=", ImportFileGuid, DbType.Guid)

           sql = (String.Format(" UNION ALL SELECT '{0}' AS [Filter Type], {1} as Filter 
            FROM {2} INNER JOIN {3} ON {4} = {5}",
               Replace(dtoUCECallTypesSchema.FnCallType(False).ToString(), "_", " "),
               dtoUCECallTypesSchema.FnCallType(False),
               dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.TableOrViewName(),
               dtoUCECallTypesSchema.TableOrViewName(),
               dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.FnAssociatedGUID(False),
               dtoUCECallTypesSchema.FnGUID(True)))
           builder.AddRawSQLText(sql)
           builder.AddWhereClause()
           builder.AddSQLExpression(dtoBillingPeriodInvoiceImportFileAssociatedFiltersSchema.FnBillingPeriodInvoiceImportFileGUID(False), "=", ImportFileGuid, DbType.Guid)

           ' The resulting DataSet has the two columns Filter Type and Filter, one table for the
           ' whole union. It is handed back through the model state.
           Dim billToSiteGuidDBCommand = builder.BuildDbCommand(True)
           Dim resultDataSet = helper.DB.ExecuteDataSet(billToSiteGuidDBCommand)
           p_modelState.HashTable("DataSet") = resultDataSet

       End Sub

       Private Sub DoListImportedCallTotalsAggregate(p_modelState As Utilities.ModelState)
           DoList(p_modelState, New Common.Display.Keys.BillingRunVendorCallTotalsAggregate.DisplayList(), True)
       End Sub

       Private Sub DoListImportedCallChargeTotalsAggregate(p_modelState As Utilities.ModelState)
           DoList(p_modelState, New Common.Display.Keys.BillingRunVendorCallNumberChargeTotalsAggregate.DisplayList(), True)
       End Sub

       Private Sub DoListImportFiles(p_modelState As Utilities.ModelState)
           DoList(p_modelState, New Common.Display.Keys.BillingRunInvoiceImportFile.DisplayList(), True)
       End Sub

       ''' <summary>
       ''' The sync runs first and reads the same submitted DataSet that the base update then saves.
       ''' </summary>
       Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
           DoUpdate_SyncUnbilledInvoice(p_modelState)
           MyBase.DoUpdate(p_modelState)
       End Sub

       ''' <summary>
       ''' For each submitted row, the vendor invoice with the same GUID is loaded. A row without a
       ''' match is skipped, and an empty or missing DataSet does nothing. Only values in columns
       ''' that are editable, visible and also present in the vendor invoice table are copied. Each
       ''' vendor invoice is saved on its own.
       ''' </summary>
       Private Sub DoUpdate_SyncUnbilledInvoice(p_modelState As Utilities.ModelState)


		Dim ds As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
		If ADOMod.IsDatasetWithRows(ds) Then
			Dim dt = ds.Tables(0)
			Dim invoiceGuid As Guid
			For Each row As DataRow In dt.Rows
				invoiceGuid = Utilities.GuidHelper.ObjectToGuid(row("GUID"))
                   Dim dtUnbilledInvoice = DoSelectWithoutDisplay("VendorInvoice", New Utilities.Search.Item("GUID", "=", invoiceGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None), True, Nothing, 0, "*", Nothing, False)

                   If ADOMod.IsDataTableWithRows(dtUnbilledInvoice) Then
                       Dim myRow = dtUnbilledInvoice.Rows(0)
                       For Each column As DataColumn In dt.Columns
                           If Common.Display.Properties.ColumnReadOnly(column) Then
                               Continue For
                           ElseIf Not Common.Display.Properties.ColumnVisible(column, True) Then
                               Continue For
                           ElseIf Not dtUnbilledInvoice.Columns.Contains(column.ColumnName) Then
                               Continue For
                           End If
                           myRow(column.ColumnName) = row(column)
                       Next
                       'We are calling DoUpdateWithoutDisplay so that we do not manipulate the ModelState
                       DoUpdateWithoutDisplay(dtUnbilledInvoice, Nothing)
                   End If
               Next
           End If
       End Sub

   End Class
