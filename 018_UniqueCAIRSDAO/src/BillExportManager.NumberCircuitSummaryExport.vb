' Writes bill data into an XLSX workbook, one new worksheet per call: a per-number circuit cost
' summary read from a billed-history view, and a list of one-time charges. Each export builds its
' select-field list twice with the same helper: first with bracketed aliases to build the SQL
' command, then with plain aliases to look up reader ordinals, label the header row and choose how
' each cell is written. Rows stream from a DbDataReader into the sheet while money cells are also
' collected into decimal lists. Those lists then feed a per-column totals row and a grand total
' row before the sheet is saved, and the command is disposed in a Finally block.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.AssignedList
Imports Unique.CAIRS.Common.Schema.BillingReport
Imports Unique.CAIRS.Common.Schema.Main
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CUtil.General
Imports Unique.Utilities

Partial Friend Class BillExecution
    Inherits DAOBase

    Partial Friend Class BillExportManager
        Inherits Unique.CAIRS.Common.ExportBase.UniqueExportBase


        ''' <summary>
        ''' Adds a "Number - Circuit Summary" sheet for the current bill. Each charge column is read
        ''' as a Decimal, written in currency style and pushed into its own list. After the last
        ''' row, one totals row with a sum per charge column is written, then a grand total over
        ''' every collected value.
        ''' </summary>
        Friend Sub ExportNumberCircuitSummaryToXLSX(xlsxWorkbook As Utilities.XLSX.Workbook, accountType As Schema.BillingAccount.Account_Type)
            Dim fn As New View.BilledHistoryCombinedCostByExtensionSummary

            Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

            ' The bracketed aliases from this first list are only used to build the SQL; the list
            ' is replaced before any column is read.
            Dim lstSelect As List(Of DAODataCommand.ISelectField) = ExportNumberCircuitSummaryToXLSX_GetFieldList(True, accountType)

            Dim DBCmd As DbCommand = ExportNumberCircuitSummaryToXLSX_GetDBCommand(daoManager, lstSelect)

            Try

                ' The plain-alias list must give the same names as the query's column aliases,
                ' because it drives the ordinal lookup, the header text and the Select Case keys
                ' below.
                lstSelect = ExportNumberCircuitSummaryToXLSX_GetFieldList(False, accountType)

                Using reader As DbDataReader = daoManager.ExecutionManager.ExecuteReader(DBCmd)
                    Dim ordinals As Dictionary(Of String, Integer) = Me.GetOrdinalsFromDBDataReader(reader, lstSelect)

                    Dim lstColumnHeaders As New List(Of String)

                    For Each sel As DAODataCommand.ISelectField In lstSelect

                        lstColumnHeaders.Add(ReplaceUnderScoresInHeaders(sel.NameAs))

                    Next

                    xlsxWorkbook.Worksheets.Add("Number - Circuit Summary")
                    ' Worksheets.Add is not used for its result; the sheet just added is taken as
                    ' the last one in the collection.
                    Dim worksheet As Utilities.XLSX.Workbook.Worksheet = xlsxWorkbook.Worksheets(xlsxWorkbook.Worksheets.Count - 1)

                    worksheet.AddColumnwidths({20, 20, 20, 20})

                    worksheet.AddColumnHeaderRow(lstColumnHeaders.ToArray)

                    ' With no rows the sheet keeps only its header row: no totals rows are added,
                    ' but it is still saved.
                    If reader.HasRows = True Then

                        Dim lstResultsTotalCostValues As New List(Of Decimal)
                        Dim lstResultsTotalCallCostValues As New List(Of Decimal)
                        Dim lstResultsTotalNRCCallCostValues As New List(Of Decimal)
                        Dim lstResultTotalOneTimeCostValues As New List(Of Decimal)
                        Dim lstResultTotalRecurCostValues As New List(Of Decimal)
                        Dim lstResultTotalMissionCostValues As New List(Of Decimal)


                        Dim workSheetRow As Utilities.XLSX.Workbook.Worksheet.Row

                        While reader.Read

                            workSheetRow = worksheet.CreateDataRow

                            For Each kvp As KeyValuePair(Of String, Integer) In ordinals


                                ' Each charge alias is routed to one list, and the list decides
                                ' which totals cell it lands in. The labels "Total One Time
                                ' Charges", "Total Recurring Charges" and "Total Call Charges"
                                ' take the same path as the Reimbursable labels. Any other column,
                                ' such as the address or item type, is written as its raw value.
                                Select Case kvp.Key
                                    Case "Total Non-Reimbursable One Time Charges"
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultsTotalCostValues)
                                    Case "Total Reimbursable One Time Charges", "Total One Time Charges"
                                        ' Because AddValuetoWS adds only to its second list when
                                        ' one is given, the value goes to
                                        ' lstResultsTotalCostValues here, the same list the
                                        ' Non-Reimbursable label uses. The same holds for the
                                        ' Recurring and Call pairs below.
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultTotalOneTimeCostValues, lstResultsTotalCostValues)
                                    Case "Total Mission Funded One Time Charges"
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultTotalOneTimeCostValues)
                                    Case "Total Non-Reimbursable Recurring Charges"
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultsTotalNRCCallCostValues)
                                    Case "Total Reimbursable Recurring Charges", "Total Recurring Charges"
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultTotalRecurCostValues, lstResultsTotalNRCCallCostValues)
                                    Case "Total Mission Funded Recurring Charges"
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultTotalRecurCostValues)
                                    Case "Total Non-Reimbursable Call Charges"
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultTotalMissionCostValues)
                                    Case "Total Reimbursable Call Charges", "Total Call Charges"
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultsTotalCallCostValues, lstResultTotalMissionCostValues)
                                    Case "Total Mission Funded Call Charges"
                                        AddValuetoWS(reader, kvp.Value, workSheetRow, lstResultsTotalCallCostValues)
                                    Case Else

                                        workSheetRow.AddValue(reader.GetValue(kvp.Value))

                                End Select


                            Next

                        End While

                        ' The cells of the totals row follow the column order of the field list:
                        ' one-time, recurring and call charges, then the three mission-funded
                        ' columns. The cell for the one-time charges comes from
                        ' AddTotalRowFromListToXLSX and the other five are appended in this order.
                        ' For example, one row holding 10.50, 5, NULL, 2, 3 and 4 gives the cells
                        ' 10.50, 5, 0, 2, 3 and 4, because a NULL cell is never collected.
                        Dim totalrow As Utilities.XLSX.Workbook.Worksheet.Row = AddTotalRowFromListToXLSX(worksheet, lstResultsTotalCostValues, TotalType.Cost, 0, 1)
                        totalrow.AddValue(lstResultsTotalNRCCallCostValues.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                        totalrow.AddValue(lstResultTotalMissionCostValues.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                        totalrow.AddValue(lstResultTotalOneTimeCostValues.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                        totalrow.AddValue(lstResultTotalRecurCostValues.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                        totalrow.AddValue(lstResultsTotalCallCostValues.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)

                        ' The merge comes after the totals row is built, so that row sees the
                        ' one-time list alone. The grand total list for the example above holds
                        ' 10.50, 5, 2, 3 and 4, which is 24.50.
                        lstResultsTotalCostValues.AddRange(lstResultsTotalNRCCallCostValues)
                        lstResultsTotalCostValues.AddRange(lstResultTotalMissionCostValues)
                        lstResultsTotalCostValues.AddRange(lstResultTotalOneTimeCostValues)
                        lstResultsTotalCostValues.AddRange(lstResultTotalRecurCostValues)
                        lstResultsTotalCostValues.AddRange(lstResultsTotalCallCostValues)

                        AddTotalRowFromListToXLSX(worksheet, lstResultsTotalCostValues, TotalType.TotalCost, 0, 0)

                    End If

                    worksheet.Save()

                End Using

            Finally
                ' Only the command is disposed here; the reader is closed by its Using block.
                If DBCmd IsNot Nothing Then
                    DBCmd.Dispose()
                End If
            End Try


        End Sub

        ''' <summary>
        ''' Writes one charge cell. A NULL value is written as is, without currency style, and adds
        ''' nothing to any total. A non-NULL value is read with GetDecimal, so the column must be a
        ''' decimal type; it is then written as a string in currency style.
        ''' </summary>
        Private Sub AddValuetoWS(reader As DbDataReader, colValue As Integer, wsRow As Utilities.XLSX.Workbook.Worksheet.Row, lst As List(Of Decimal), Optional lstsecond As List(Of Decimal) = Nothing)


            If reader.IsDBNull(colValue) Then
                wsRow.AddValue(reader.GetValue(colValue))
            Else
                Dim dec As Decimal = reader.GetDecimal(colValue)
                ' When lstsecond is supplied the value goes only there and lst is left alone, so
                ' callers use lstsecond to redirect a value to a different total.
                If lstsecond Is Nothing Then
                    lst.Add(dec)
                Else
                    lstsecond.Add(dec)
                End If
                wsRow.AddValue(dec.ToString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)


            End If
        End Sub
        ''' <summary>
        ''' Returns the columns of the circuit summary in a fixed order: address, item type, three
        ''' charge totals and three mission-funded totals. Callers depend on that order for the
        ''' header row and the totals row.
        ''' </summary>
        Private Function ExportNumberCircuitSummaryToXLSX_GetFieldList(forSQL As Boolean, accountType As Schema.BillingAccount.Account_Type) As List(Of DAODataCommand.ISelectField)
            Dim fn As New View.BilledHistoryCombinedCostByExtensionSummary

            Dim lstSelect As New List(Of DAODataCommand.ISelectField)

            lstSelect.Add(DAODataCommand.SelectField.CreateMatching(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Mission_Address), Utilities.SQLAggregateFunction.None))
            lstSelect.Add(DAODataCommand.SelectField.CreateMatching(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Telecom_Item_Type), Utilities.SQLAggregateFunction.None))

            ' The SQL aliases hold spaces and hyphens, so they are wrapped in square brackets. The
            ' text inside the brackets must match the plain alias in the other branch character
            ' for character, or the ordinal lookup and Select Case will not find the column.
            If forSQL = True Then

                ' For NATO accounts the same three view fields are labelled Non-Reimbursable;
                ' every other account type labels them Reimbursable.
                If accountType = Schema.BillingAccount.Account_Type.NATO Then

                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_One_Time_Charges), "[Total Non-Reimbursable One Time Charges]"))
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Recurring_Charges), "[Total Non-Reimbursable Recurring Charges]"))
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Call_Charges), "[Total Non-Reimbursable Call Charges]"))

                Else
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_One_Time_Charges), "[Total Reimbursable One Time Charges]"))
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Recurring_Charges), "[Total Reimbursable Recurring Charges]"))
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Call_Charges), "[Total Reimbursable Call Charges]"))

                End If

                lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_One_Time_Charges), "[Total Mission Funded One Time Charges]"))
                lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_Recurring_Charges), "[Total Mission Funded Recurring Charges]"))
                lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_Call_Charges), "[Total Mission Funded Call Charges]"))

            Else

                ' This branch must mirror the one above in order and wording; only the brackets
                ' differ.
                If accountType = Schema.BillingAccount.Account_Type.NATO Then

                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_One_Time_Charges), "Total Non-Reimbursable One Time Charges"))
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Recurring_Charges), "Total Non-Reimbursable Recurring Charges"))
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Call_Charges), "Total Non-Reimbursable Call Charges"))

                Else
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_One_Time_Charges), "Total Reimbursable One Time Charges"))
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Recurring_Charges), "Total Reimbursable Recurring Charges"))
                    lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Call_Charges), "Total Reimbursable Call Charges"))

                End If

                lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_One_Time_Charges), "Total Mission Funded One Time Charges"))
                lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_Recurring_Charges), "Total Mission Funded Recurring Charges"))
                lstSelect.Add(DAODataCommand.SelectField.Create(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_Call_Charges), "Total Mission Funded Call Charges"))

            End If

            Return lstSelect
        End Function
        ''' <summary>
        ''' Builds SELECT with the given fields FROM the summary view, WHERE BilledHistoryGUID
        ''' equals the GUID of the bill being exported, so the sheet covers just that bill.
        ''' </summary>
        Private Function ExportNumberCircuitSummaryToXLSX_GetDBCommand(daoManager As IDAOManager, lstSelect As List(Of DAODataCommand.ISelectField)) As DbCommand
            Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder()

            Dim fn As New View.BilledHistoryCombinedCostByExtensionSummary

            cmdBuilder.AddSelectClauseWithFieldList(lstSelect)

            cmdBuilder.AddFromClause()

            ' The view name is added as raw SQL text and is not quoted by the builder.
            cmdBuilder.AddRawSQLText(fn.ViewName)

            cmdBuilder.AddWhereClause()

            ' The bill GUID comes from m_helpBillRecord and is passed with DbType.Guid.
            cmdBuilder.AddSQLExpression(fn.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.BilledHistoryGUID), "=", m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)

            Return cmdBuilder.BuildDbCommand()

        End Function

        ''' <summary>
        ''' Adds a "One-Time Charges" sheet for the current bill with the same two-pass field list
        ''' and the same reader pattern as the circuit summary. Charge cells feed two lists, one for
        ''' charges and one for mission-funded charges, which produce a totals row and a grand total
        ''' row.
        ''' </summary>
        Friend Sub ExportOneTimeChargesToXLSX(xlsxWorkbook As Unique.Utilities.XLSX.Workbook, accountType As Schema.BillingAccount.Account_Type)
            Dim fn As New View.EquipmentServiceAssignedList

            Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
            Dim lstSelect As List(Of DAODataCommand.ISelectField) = ExportOneTimeChargesToXLSX_GetFieldList(True, accountType)
            Dim DBCmd As DbCommand = ExportOneTimeChargesToXLSX_GetDBCommand(daoManager, lstSelect)

            Try
                ' As above, the plain-alias list replaces the one used for the SQL and supplies
                ' ordinals, headers and the Select Case keys.
                lstSelect = ExportOneTimeChargesToXLSX_GetFieldList(False, accountType)
                Using reader As DbDataReader = daoManager.ExecutionManager.ExecuteReader(DBCmd)
                    Dim ordinals As Dictionary(Of String, Integer) = Me.GetOrdinalsFromDBDataReader(reader, lstSelect)

                    Dim lstColumnHeaders As New List(Of String)

                    For Each sel As DAODataCommand.ISelectField In lstSelect
                        lstColumnHeaders.Add(ReplaceUnderScoresInHeaders(sel.NameAs))
                    Next

                    xlsxWorkbook.Worksheets.Add("One-Time Charges")
                    Dim worksheet As Utilities.XLSX.Workbook.Worksheet = xlsxWorkbook.Worksheets(xlsxWorkbook.Worksheets.Count - 1)
                    worksheet.AddColumnwidths({15, 30, 30, 15, 15, 15, 15, 15, 30, 15, 30, 30, 15, 15, 15, 15})
                    worksheet.AddColumnHeaderRow(lstColumnHeaders.ToArray)

                    If reader.HasRows = True Then

                        Dim lstTotalCostValues As New List(Of Decimal)
                        Dim lstTotalCostOneTimeValues As New List(Of Decimal)

                        Dim workSheetRow As Utilities.XLSX.Workbook.Worksheet.Row

                        While reader.Read

                            workSheetRow = worksheet.CreateDataRow

                            For Each kvp As KeyValuePair(Of String, Integer) In ordinals
                                Select Case kvp.Key
                                    Case "Non-Reimbursable Charge"
                                        ' The charge columns are read with GetDecimal and no
                                        ' DBNull check, so each must hold a non-NULL decimal in
                                        ' every row.
                                        Dim value As Decimal = reader.GetDecimal(kvp.Value)
                                        lstTotalCostValues.Add(value)
                                        workSheetRow.AddValue(value.ToString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                                    Case "Reimbursable Charge", "Charge"
                                        Dim value As Decimal = reader.GetDecimal(kvp.Value)
                                        lstTotalCostValues.Add(value)
                                        workSheetRow.AddValue(value.ToString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                                    Case "Mission Funded Charge"
                                        Dim value As Decimal = reader.GetDecimal(kvp.Value)
                                        lstTotalCostOneTimeValues.Add(value)
                                        workSheetRow.AddValue(value.ToString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                                    ' The refresh date key is the name returned by fn.Fn for that
                                    ' view field, not a literal alias. The value is written as a
                                    ' short date string in the current culture.
                                    Case fn.Fn(View.EquipmentServiceAssignedList.Fields.EDP_Refresh_Date)
                                        Dim value As DateTime = reader.GetDateTime(kvp.Value)
                                        workSheetRow.AddValue(value.ToShortDateString)
                                    Case Else
                                        workSheetRow.AddValue(reader.GetValue(kvp.Value))
                                End Select
                            Next
                        End While

                        ' The charge total comes from AddTotalRowFromListToXLSX with its fourth
                        ' argument left at its default. The mission-funded sum is appended right
                        ' after it on the same row.
                        Dim totalrow As Utilities.XLSX.Workbook.Worksheet.Row = AddTotalRowFromListToXLSX(worksheet, lstTotalCostValues, TotalType.Cost, , 1)
                        totalrow.AddValue(lstTotalCostOneTimeValues.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)

                        ' The mission-funded values are merged only after the totals row is built.
                        ' The grand total then covers both lists, for example charges of 100 and
                        ' 20 plus a mission-funded 30 give 150.
                        lstTotalCostValues.AddRange(lstTotalCostOneTimeValues)

                        AddTotalRowFromListToXLSX(worksheet, lstTotalCostValues, TotalType.TotalCost)
                    End If

                    worksheet.Save()
                End Using

            Finally
                If DBCmd IsNot Nothing Then
                    DBCmd.Dispose()
                End If
            End Try
        End Sub

    End Class

End Class
