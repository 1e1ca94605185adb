' Produces the data behind bill exports for the single bill in m_helpBillRecord. Summary reports
' fill a one-row report template, send it with the "BillingReportTemplate.LIST.Report" action
' through DAOEntry.ProcessRequest, and wrap the returned DataSet in a DatasetExportObject. The
' call-record export resolves three call-record column names and hands them to
' GetReportData__ByListActionKey. The Excel bill summary builds its select list twice: once with
' bracketed aliases to run the query, then with plain names to find the reader's columns and label
' the sheet rows. Two private helpers query a billing account's call types that have
' Exclude_From_Bill set to True.
Imports System.Data.Common
Imports Unique.CAIRS.BillExecution
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.DTO.Table
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CUtil
Imports Unique.DTO.Table
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Utilities.XLSX
Imports Unique.Utilities.XLSX.Workbook.Worksheet
Imports Unique.UtilityBase

Partial Class BillExecution
    Inherits DAOBase

    Partial Friend Class BillExportManager
        Inherits Common.ExportBase.UniqueExportBase

        ''' <summary>
        ''' Builds the call-record export for the current bill from the
        ''' "ActiveCalls.LIST.ByBilledHistory" list action, with "Calls" as the caption and the
        ''' call-record table as the source. The caller gets back whatever
        ''' GetReportData__ByListActionKey returns.
        ''' </summary>
        Friend Function GetReportData_CallRecords() As Common.ExportBase.DatasetExportObject
            Dim sfieldCallBillingResource As String
            Dim sfieldCallChargeOrigen As String
            Dim sfieldBilledDialledNumber As String

            ' The three names below are resolved from the call-record schema instance, so they
            ' follow that schema's naming and are not hard-coded strings.
            Dim mySchemaCall As New Common.Schema.CallRecord
            sfieldCallBillingResource = mySchemaCall.Fn(Schema.CallRecord.Fields.BillingResource)
            sfieldCallChargeOrigen = mySchemaCall.Fn(Schema.CallRecord.Fields.CallChargeOrigin)
            sfieldBilledDialledNumber = mySchemaCall.Fn(Schema.CallRecord.Fields.BilledDialledNumber)

            Return GetReportData__ByListActionKey("ActiveCalls.LIST.ByBilledHistory", "Calls", mySchemaCall.TableName, sfieldCallBillingResource, sfieldCallChargeOrigen, sfieldBilledDialledNumber)
        End Function

        ''' <summary>
        ''' Reads one boolean system setting ("Exclude_Zero_Cost_Billing" in the "Billing" category)
        ''' through the "SystemSettings.SELECT" request. Any failure gives False, so zero-cost lines
        ''' are kept by default.
        ''' </summary>
        Private Function GetExcludeZeroCostBilling() As Boolean
            Try
                Dim mSettingsState As New Utilities.ModelState("SystemSettings.SELECT")

                mSettingsState.HashTable.Add("Setting_Name", "Exclude_Zero_Cost_Billing")
                mSettingsState.HashTable.Add("Category", "Billing")
                ' The request returns its result in the same state object, under the "DataSet"
                ' key, and that key is read next.
                DAOEntry.ProcessRequest(mSettingsState, m_daoBaseClass.UserPrivileges)

                Dim data As DataSet = CType(mSettingsState.HashTable("DataSet"), DataSet)

                ' Takes Setting_Value from the first row of the first table. If the setting row is
                ' missing, the value is null, or it cannot be converted with CBool, an exception
                ' is thrown and the catch below turns it into False.
                Return CBool(data.Tables(0).Rows.Item(0)(Schema.SystemSettings.Fields.Setting_Value.ToString))
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the call types flagged Exclude_From_Bill = True for one billing account. Each
        ''' row holds the account GUID, the call type name joined from UCE_CallTypes and the flag.
        ''' Any exception gives Nothing rather than an empty table, so callers must handle both.
        ''' </summary>
        Private Function GetExcludeCallTypes(billingAccountGUID As Guid) As DataTable

            Try
                Dim mytable As New DataTable
                Dim myDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
                Dim myBuilder As New DAOHelper.DAOCommandBuilder(myDAOHelper)
                Dim mySchema As New Unique.CAIRS.Common.Schema.BillingAccountExcludeCallTypes
                Dim myCallType As New Unique.CAIRS.Common.Schema.UCE_CallTypes

                Dim sFieldBillingAccountGUID = mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.BillingAccountGUID)
                Dim sFieldExclude = mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.Exclude_From_Bill)
                Dim sFieldCallTypeName = myCallType.Fn(Schema.UCE_CallTypes.Fields.Call_Type)

                ' The column list is written as raw SQL text from the schema names. Only the two
                ' filter values further down are sent as typed parameters.
                myBuilder.AddRawSQLText("SELECT ")
                myBuilder.AddRawSQLText(sFieldBillingAccountGUID)
                myBuilder.AddCommaToSQLText()
                myBuilder.AddRawSQLText(sFieldCallTypeName)
                myBuilder.AddCommaToSQLText()
                myBuilder.AddRawSQLText(sFieldExclude)

                myBuilder.AddRawSQLText(" FROM ")
                ' Joins the exclusion table's CallTypeGUID to the call type's GUID, so an
                ' exclusion row whose call type does not exist produces no row.
                myBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(mySchema.TableName,
                                                            mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.CallTypeGUID),
                                                            myCallType.TableName,
                                                            myCallType.Fn(Schema.UCE_CallTypes.Fields.GUID), True))

                myBuilder.AddRawSQLText(" WHERE ")
                ' The account GUID is bound with DbType.Guid, not concatenated into the SQL text.
                myBuilder.AddSQLExpression(mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.BillingAccountGUID, True),
                                           "=",
                                           billingAccountGUID,
                                           DbType.Guid)

                myBuilder.AddRawSQLText(" AND ")
                myBuilder.AddSQLExpression(mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.Exclude_From_Bill, True),
                                           "=",
                                           True,
                                           DbType.Boolean)

                ' The filled table is named after the exclusion table. On success it is never
                ' Nothing, although it may have zero rows.
                mytable = myDAOHelper.FillDataTable(myBuilder.BuildDbCommand(True), mySchema.TableName)

                Return mytable
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds the same join as the exclusion query: call types of one billing account where
        ''' Exclude_From_Bill is True. The third selected column is Exclude_From_Bill. Any exception
        ''' gives Nothing.
        ''' </summary>
        Private Function GetReimbursableCallTypes(billingAccountGUID As Guid) As DataTable

            Try
                Dim mytable As New DataTable
                Dim myDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
                Dim myBuilder As New DAOHelper.DAOCommandBuilder(myDAOHelper)
                Dim mySchema As New Unique.CAIRS.Common.Schema.BillingAccountExcludeCallTypes
                Dim myCallType As New Unique.CAIRS.Common.Schema.UCE_CallTypes

                Dim sFieldBillingAccountGUID = mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.BillingAccountGUID)
                ' This column name comes from the Exclude_From_Bill field, so the returned table
                ' carries that flag under that name.
                Dim sFieldReimburse = mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.Exclude_From_Bill)
                Dim sFieldCallTypeName = myCallType.Fn(Schema.UCE_CallTypes.Fields.Call_Type)

                myBuilder.AddRawSQLText("SELECT ")
                myBuilder.AddRawSQLText(sFieldBillingAccountGUID)
                myBuilder.AddCommaToSQLText()
                myBuilder.AddRawSQLText(sFieldCallTypeName)
                myBuilder.AddCommaToSQLText()
                myBuilder.AddRawSQLText(sFieldReimburse)

                myBuilder.AddRawSQLText(" FROM ")
                myBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(mySchema.TableName,
                                                            mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.CallTypeGUID),
                                                            myCallType.TableName,
                                                            myCallType.Fn(Schema.UCE_CallTypes.Fields.GUID), True))

                myBuilder.AddRawSQLText(" WHERE ")
                myBuilder.AddSQLExpression(mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.BillingAccountGUID, True),
                                           "=",
                                           billingAccountGUID,
                                           DbType.Guid)

                myBuilder.AddRawSQLText(" AND ")
                myBuilder.AddSQLExpression(mySchema.Fn(Schema.BillingAccountExcludeCallTypes.Fields.Exclude_From_Bill, True),
                                           "=",
                                           True,
                                           DbType.Boolean)

                ' The table is named after the exclusion table. On success the result is a table,
                ' possibly with zero rows; it is Nothing only after an exception.
                mytable = myDAOHelper.FillDataTable(myBuilder.BuildDbCommand(True), mySchema.TableName)

                Return mytable
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' A thin wrapper: only the caption and the report selection differ between the three
        ''' summary variants, and all the work is in GetReportData_SummaryByReportType.
        ''' </summary>
        Friend Function GetReportData_SummaryByExtension(showSeparateCallTypes As Boolean) As Common.ExportBase.DatasetExportObject
            Dim report As Common.ExportBase.DatasetExportObject

            report = GetReportData_SummaryByReportType(showSeparateCallTypes, "Summary by Extension", DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Extension)

            Return report
        End Function

        Friend Function GetReportData_SummaryByOrganization(showSeparateCallTypes As Boolean) As Common.ExportBase.DatasetExportObject
            Dim report As Common.ExportBase.DatasetExportObject

            report = GetReportData_SummaryByReportType(showSeparateCallTypes, "Summary by Organization", DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Organization)

            Return report
        End Function

        Friend Function GetReportData_SummaryByOrgAndExtension(showSeparateCallTypes As Boolean) As Common.ExportBase.DatasetExportObject
            Dim report As Common.ExportBase.DatasetExportObject

            report = GetReportData_SummaryByReportType(showSeparateCallTypes, "Summary by Org and Extension", DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Org_And_Extension)

            Return report
        End Function

        ''' <summary>
        ''' Runs a summary report for the current bill and billing account. The template row is the
        ''' request and the returned DataSet is the response. Returns Nothing when the result has no
        ''' rows, otherwise an export object captioned reportCaption that uses the local currency
        ''' symbol.
        ''' </summary>
        Private Function GetReportData_SummaryByReportType(showSeparateCallTypes As Boolean, reportCaption As String, reportSelection As DTO.Table.BillingReportTemplate.ReportSelection) As Common.ExportBase.DatasetExportObject
            Dim myTemplate As New Common.Helpers.Billing.ReportTemplate ' only to request the tables/relations/fields to be included in the report. 
            Dim data As New DataSet

            ' The template's table goes into the DataSet that is later placed in the request, so
            ' whatever is written to the template row is what the report request sees.
            data.Tables.Add(myTemplate.Table)
            ' Constraint checking is turned off on this DataSet before the template row is
            ' written.
            data.EnforceConstraints = False

            ' NewRow starts a staging row. The property setters below write into it, and
            ' AddCurrentRow then commits it, so every value must be set between these two calls.
            myTemplate.NewRow()
            ' Fill in the needed values in the template
            myTemplate.BilledHistoryGUID = m_helpBillRecord.Values.BilledHistoryGUID
            myTemplate.BillingAccountGUID = m_helpBillRecord.Values.BillingAccountGUID
            ' Only the call-type split and the zero-cost exclusion vary here. Detail is always
            ' Total_Only, and the vendor-charge split and both official/unofficial exclusions are
            ' always turned off.
            myTemplate.ReportDetail = Unique.DTO.Table.BaseReportTemplate.ReportDetail.Total_Only
            myTemplate.ReportSelection = reportSelection
            myTemplate.ShowSeparateCallTypes = showSeparateCallTypes
            myTemplate.ShowSeparateVendorCharges = False
            myTemplate.ExcludeOfficial = False
            myTemplate.ExcludeUnofficial = False
            ' Uses the zero-cost flag held on this instance rather than reading the setting again
            ' here.
            myTemplate.ExcludeZeroCost = m_ExcludeZeroCostBilling
            ' Finally, move the values to the table itself.
            myTemplate.AddCurrentRow()

            ' The request DataSet is stored under the template table's name, which is the key the
            ' report action is given to find its template.
            Dim m_ModelState As New ModelState("BillingReportTemplate.LIST.Report")
            m_ModelState.HashTable.Add(myTemplate.SchemaRef.TableName, data)
            ' apply the group to search
            If (Not m_group Is Nothing) AndAlso (m_group.Items.Count > 0) Then m_ModelState.HashTable.Add("SearchGroup", m_group)
            ' request the data
            DAOEntry.ProcessRequest(m_ModelState, m_daoBaseClass.UserPrivileges)


            ' The response replaces the local DataSet. From here on, data is the report result and
            ' no longer holds the template.
            data = CType(m_ModelState.HashTable("DataSet"), DataSet)

            ' A null result and a result without rows are treated the same way: no report object
            ' is built.
            If Not ADOMod.IsDatasetWithRows(data) Then Return Nothing

            Return New Common.ExportBase.DatasetExportObject(data, reportCaption, m_localCurrencySymbol)
        End Function

#Region " Export Bill Summary to Excel "

        ''' <summary>
        ''' Writes one "Bill Summary" worksheet for the current bill. Each selected column becomes a
        ''' two-cell sheet row holding a header label and the value. Mission accounts get two
        ''' relabelled headers, and monetary columns get the currency style.
        ''' </summary>
        Friend Sub ExportBillSummaryToXLSX(xlsxWorkbook As Workbook, accountType As Schema.BillingAccount.Account_Type)
            Dim managerCore As CoreBase.Root.DAOCore.IDAOManager
            Dim myListFieldSelect As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
            Dim ordinals As Dictionary(Of String, Integer)
            Dim mySheet As Workbook.Worksheet
            Dim myRow As Workbook.Worksheet.Row
            Dim mySchemaBilledHistory As New Schema.BilledHistory

            managerCore = DAOFactory.CreateGeneralDAOManager()
            ' The first list (forSQL = True) carries bracketed aliases such as "[Call Charge]",
            ' because the alias names contain spaces and hyphens and must be quoted in SQL.
            myListFieldSelect = ExportBillSummaryToXLSX_GetFieldList(True, accountType)

            Using myCommand = ExportBillSummaryToXLSX_GetDBCommand(managerCore, myListFieldSelect)

                ' Once the command has been built, the list is rebuilt with the plain alias names.
                ' These match the column names the reader reports, so the ordinal lookup below can
                ' find them (for example "[Call Charge]" in SQL becomes the column "Call Charge").
                myListFieldSelect = ExportBillSummaryToXLSX_GetFieldList(False, accountType)

                ' The nested Using blocks dispose of the reader before the command, and both are
                ' disposed even if writing the sheet throws.
                Using myReader = managerCore.ExecutionManager.ExecuteReader(myCommand)
                    ' Maps each selected column name to its position in the reader. Its keys are
                    ' what the header and style decisions below compare against.
                    ordinals = GetOrdinalsFromDBDataReader(myReader, myListFieldSelect)

                    'Create the worksheet that holds all the data from the datasource.
                    xlsxWorkbook.Worksheets.Add("Bill Summary")

                    ' Worksheets.Add appends, so the new sheet is the last one in the collection.
                    mySheet = xlsxWorkbook.Worksheets(xlsxWorkbook.Worksheets.Count - 1)

                    ' Two width entries of 30 cover the label column and the value column of the
                    ' two-cell rows.
                    mySheet.AddColumnwidths({30, 30})

                    If myReader.HasRows Then
                        ' The sheet is transposed: each reader row produces one sheet row per
                        ' mapped column. If the query returns more than one row, the label/value
                        ' blocks are written one after another.
                        While myReader.Read
                            For Each item In ordinals
                                myRow = mySheet.CreateDataRow

                                ' custom text replace
                                If item.Key = mySchemaBilledHistory.Fn(BilledHistory.Fields.CarrierFundedCostThisBill) AndAlso accountType = Schema.BillingAccount.Account_Type.Mission Then
                                    myRow.AddValue("Funding", RowValue.CellStyles.Header)

                                ElseIf item.Key = mySchemaBilledHistory.Fn(BilledHistory.Fields.Reimbursable_TotalBalanceForward) AndAlso accountType = Schema.BillingAccount.Account_Type.Mission Then
                                    myRow.AddValue("Reimbursable Previous Balance", RowValue.CellStyles.Header)
                                Else
                                    myRow.AddValue(ReplaceUnderScoresInHeaders(item.Key), RowValue.CellStyles.Header)
                                End If

                                ' Keys listed in this Case are written with the CurrencySummary
                                ' style and everything else with the Header style. For example, an
                                ' Enterprise bill's Total_Call_Charge arrives under the key "Call
                                ' Charge", which is listed, so its value is formatted as currency.
                                ' Account_Number and the dates fall to Case Else.
                                Select Case item.Key
                                    Case mySchemaBilledHistory.Fn(BilledHistory.Fields.CarrierFundedCostThisBill), "Non-Reimbursable One-Time Charge", "Non-Reimbursable Recurring Charge", "Non-Reimbursable Call Charge", mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTaxVendorCredits), mySchemaBilledHistory.Fn(BilledHistory.Fields.Reimbursable_TotalBalanceForward), "Reimbursable One-Time Charge", "Reimbursable Recurring Charge", "Reimbursable Call Charge", "Mission Funded One-Time Charge", "Mission Funded Recurring Charge", "Mission Funded Call Charge", "One-Time Charge", "Recurring Charge", "Call Charge", mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTax_Other_Federal_Excise), mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTax_Other_Federal_Fee), mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTax_Other_Federal_Tax), View.PortalRunningBalance.Fields.TotalStatementBalance.ToString
                                        ' The raw reader value is passed through unchanged, so a
                                        ' database null reaches the sheet as whatever GetValue
                                        ' returns for it.
                                        myRow.AddValue(myReader.GetValue(item.Value), RowValue.CellStyles.CurrencySummary)

                                    Case Else
                                        myRow.AddValue(myReader.GetValue(item.Value), RowValue.CellStyles.Header)
                                End Select

                            Next
                        End While
                    End If

                    ' The sheet is saved once, after every row has been written, whether or not
                    ' the query returned rows.
                    mySheet.Save()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Builds the select list for the bill summary. When forSQL is True, aliases are wrapped in
        ''' brackets for the query text; when False, the same aliases are plain, for matching reader
        ''' columns. Both calls must produce the same columns in the same order, or the ordinal
        ''' lookup will miss fields.
        ''' </summary>
        Private Function ExportBillSummaryToXLSX_GetFieldList(forSQL As Boolean, accountType As Schema.BillingAccount.Account_Type) As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
            Dim mySchemaBillingAcount As New Schema.BillingAccount
            Dim mySchemaBilledHistory As New Schema.BilledHistory
            Dim myFieldHelper As New Schema.View.BillingFieldHelper
            Dim result As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)

            ' CreateMatching entries keep the schema column name as the output name, and these
            ' names are the keys that ExportBillSummaryToXLSX compares against.
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBillingAcount.Fn(Schema.BillingAccount.Fields.Account_Number, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.Billed_Date, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.Due_Date, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.CarrierFundedCostThisBill, True)))

            If forSQL Then
                ' Enterprise accounts label the three totals plainly ("One-Time Charge" and so
                ' on). Every other account type labels the same three columns "Reimbursable ...".
                ' In both cases the labels match entries in the currency-style Case list.
                If accountType = Schema.BillingAccount.Account_Type.Enterprise Then
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_OneTime_Charge, True), "[One-Time Charge]"))
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_Recurring_Charge, True), "[Recurring Charge]"))
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_Call_Charge, True), "[Call Charge]"))
                Else
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_OneTime_Charge, True), "[Reimbursable One-Time Charge]"))
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_Recurring_Charge, True), "[Reimbursable Recurring Charge]"))
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_Call_Charge, True), "[Reimbursable Call Charge]"))
                End If
            Else
                ' These plain names must stay identical to the bracketed aliases above without
                ' their brackets. Changing one without the other breaks the ordinal mapping.
                If accountType = Schema.BillingAccount.Account_Type.Enterprise Then
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_OneTime_Charge, True), "One-Time Charge"))
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_Recurring_Charge, True), "Recurring Charge"))
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_Call_Charge, True), "Call Charge"))
                Else
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_OneTime_Charge, True), "Reimbursable One-Time Charge"))
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_Recurring_Charge, True), "Reimbursable Recurring Charge"))
                    result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Total_Call_Charge, True), "Reimbursable Call Charge"))
                End If
            End If

            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTaxVendorCredits, True)))

            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.VendorChargesDue, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTaxCallCredits, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.VendorCreditsDue, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.Previous_Balance, True)))

            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.Reimbursable_VendorCharges, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.Reimbursable_AfterTaxVendorCredits, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.Reimbursable_VendorCreditsDue, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.Reimbursable_AfterTaxCallCredits, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.Reimbursable_TotalBalanceForward, True)))

            ' The carrier charge columns are aliased as "Mission Funded ..." for every account
            ' type. Only the bracket wrapping depends on forSQL.
            If forSQL Then
                result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Carrier_OneTimeCharge, True), "[Mission Funded One-Time Charge]"))
                result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Carrier_RecurringCharge, True), "[Mission Funded Recurring Charge]"))
                result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Carrier_CallCharge, True), "[Mission Funded Call Charge]"))
            Else
                result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Carrier_OneTimeCharge, True), "Mission Funded One-Time Charge"))
                result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Carrier_RecurringCharge, True), "Mission Funded Recurring Charge"))
                result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(mySchemaBilledHistory.Fn(BilledHistory.Fields.Carrier_CallCharge, True), "Mission Funded Call Charge"))
            End If

            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTax_Other_Federal_Excise, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTax_Other_Federal_Fee, True)))
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(mySchemaBilledHistory.Fn(BilledHistory.Fields.AfterTax_Other_Federal_Tax, True)))

            ' TotalStatementBalance is an expression supplied by BillingFieldHelper rather than a
            ' plain column. Its alias is the enum name, which is the same string the
            ' currency-style Case uses for it.
            result.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(myFieldHelper.TotalStatementBalanceFieldDefinition(), View.PortalRunningBalance.Fields.TotalStatementBalance.ToString))
            Return result
        End Function

        ''' <summary>
        ''' Builds the bill summary query. BilledHistory is inner-joined to BillingAccount on the
        ''' account GUID, so a bill without a matching account returns no row. The query is filtered
        ''' to the current bill's GUID, which is bound as a Guid parameter.
        ''' </summary>
        Private Function ExportBillSummaryToXLSX_GetDBCommand(daoManager As CoreBase.Root.DAOCore.IDAOManager, lstSelect As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)) As DbCommand
            Dim result As DbCommand
            Dim myBuilder As CoreBase.Root.DAOCore.ICommandBuilder
            Dim mySchemaBillingAcount As New Schema.BillingAccount
            Dim mySchemaBilledHistory As New Schema.BilledHistory

            myBuilder = daoManager.CreateCommandBuilder
            ' The select list passed in fixes the reader's column names, so it must be the
            ' bracketed (forSQL = True) list.
            myBuilder.AddSelectClauseWithFieldList(lstSelect) ' add field list
            myBuilder.AddFromClause()
            myBuilder.AddInnerJoin(mySchemaBilledHistory.TableName,
                                   mySchemaBilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID),
                                   mySchemaBillingAcount.TableName,
                                   mySchemaBillingAcount.Fn(Schema.BillingAccount.Fields.GUID))
            myBuilder.AddWhereClause()
            ' The filter value comes from m_helpBillRecord, so that record must be set before this
            ' command is built.
            myBuilder.AddSQLExpression(mySchemaBilledHistory.Fn(BilledHistory.Fields.GUID, True),
                                    "=",
                                    Me.m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)

            result = myBuilder.BuildDbCommand(True)

            Return result
        End Function

#End Region
    End Class
End Class
