' Builds the Calls, Payments/Funding and Adjustments worksheets of a bill's XLSX export, each from
' its own database view filtered by the bill's BilledHistoryGUID held in m_helpBillRecord. Each
' export follows the same path: a field-list function supplies the select fields, a command
' function turns them into a filtered query, and the export sub runs it, writes one header row and
' one data row per record, collects money values in lists, and ends with total rows. The field
' list feeds both the SQL select clause and the header and ordinal lookup, so header text and cell
' order always come from the same list. m_helpBillRecord, and for calls m_group, are shared state
' that must be set before any export is called.
Imports System.Data.Common

Partial Friend Class BillExecution
  Inherits DAOBase

  Partial Friend Class BillExportManager
    Inherits Common.ExportBase.UniqueExportBase
#Region "Fields"
#End Region '"Fields"

#Region "Public Methods"


    ''' <summary>
    ''' Exports calls for a bill to an XLSX.
    ''' </summary>
    Friend Sub ExportCallsToXLSX(xlsxWorkbook As Utilities.XLSX.Workbook, accountType As Common.Schema.BillingAccount.Account_Type)
      ' The CallRecordList instance only supplies field names through Fn, which the Select Case
      ' compares against the reader's column keys.
      Dim cll As New Common.Schema.View.CallRecordList
      Dim daoManager As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
      ' This first list is built with forSQL True, so the charge aliases carry square brackets for
      ' the SQL text; it is only used to build the command.
      Dim lstSelectFields As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField) = ExportCallsToXLSX_GetFieldList(True, accountType)
      Dim worksheet As Utilities.XLSX.Workbook.Worksheet
      Dim row As Utilities.XLSX.Workbook.Worksheet.Row
      Dim nonReimburseTotal As New List(Of Decimal)
      Dim missionFundedTotal As New List(Of Decimal)

      Using cmd As DbCommand = ExportCallsToXLSX_GetDBCommand(daoManager, lstSelectFields)
        ' The list is rebuilt without brackets after the command exists, so ordinals and headers
        ' use plain names such as Charge or Mission Funded Charge. Swapping the two steps would
        ' put unbracketed multi-word aliases into the SQL.
        lstSelectFields = ExportCallsToXLSX_GetFieldList(False, accountType)
        Using dr As DbDataReader = daoManager.ExecutionManager.ExecuteReader(cmd)
          ' positions maps each column key to its reader ordinal; cells are added in the order
          ' this dictionary enumerates, which must match the header order taken from
          ' lstSelectFields.
          Dim positions As Dictionary(Of String, Integer) = GetOrdinalsFromDBDataReader(dr, lstSelectFields)
          Dim lstHeaderText As New List(Of String)
          For Each sf As CoreBase.Root.DAOCore.DAODataCommand.ISelectField In lstSelectFields
            lstHeaderText.Add(ReplaceUnderScoresInHeaders(sf.NameAs))
          Next sf
          ' The new sheet is taken as the last worksheet, which relies on Add appending to the end
          ' of the collection.
          xlsxWorkbook.Worksheets.Add("Calls")
          worksheet = xlsxWorkbook.Worksheets(xlsxWorkbook.Worksheets.Count - 1)
          worksheet.AddColumnwidths({15, 15, 15, 15, 15, 30, 30, 15, 15, 15})
          ' The header row is written even when the query returns nothing, so an empty bill still
          ' gets a Calls sheet with headers only.
          worksheet.AddColumnHeaderRow(lstHeaderText.ToArray)
          ' Totals are written only when rows exist; with no rows the sheet is saved with just
          ' widths and headers.
          If dr.HasRows Then
            While dr.Read()
              row = worksheet.CreateDataRow
              For Each pair As KeyValuePair(Of String, Integer) In positions
                Select Case pair.Key
                  ' DispatchTime is written as a date only and ResponseTime as a time only;
                  ' GetDateTime needs a non-null value in these columns.
                  Case cll.Fn(cll.Fields.DispatchTime, False)
                    Dim dispTime As Date = dr.GetDateTime(pair.Value)
                    row.AddValue(dispTime.ToShortDateString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                  Case cll.Fn(cll.Fields.ResponseTime, False)
                    Dim respTime As Date = dr.GetDateTime(pair.Value)
                    row.AddValue(respTime.ToShortTimeString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                  ' Charge columns are written with the Currency style and their values are also
                  ' kept in a list for the total rows after the loop.
                  Case "Non-Reimbursable Charge"
                    Dim value As Decimal = dr.GetDecimal(pair.Value)
                    nonReimburseTotal.Add(value)
                    row.AddValue(value.ToString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                  ' Which of these two names appears depends on accountType: Standard accounts get
                  ' Charge, others Reimbursable Charge.
                  Case "Reimbursable Charge", "Charge"
                    Dim value As Decimal = dr.GetDecimal(pair.Value)
                    nonReimburseTotal.Add(value)
                    row.AddValue(value.ToString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                  ' Mission funded charges go to their own list so the first total row can show
                  ' them in a separate cell.
                  Case "Mission Funded Charge"
                    Dim value As Decimal = dr.GetDecimal(pair.Value)
                    missionFundedTotal.Add(value)
                    row.AddValue(value.ToString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                  ' The Call_Time column holds CallDeviceTimeInSeconds under the Call_Time alias;
                  ' the seconds are converted to Long, split by the helper into day, hour, minute
                  ' and second parts, rebuilt as a TimeSpan and formatted as text.
                  Case cll.Fn(cll.Fields.Call_Time, False)
                    Dim dt As New Utilities.DateDiffInSecondsToString(CLng(dr.GetValue(pair.Value)))
                    Dim ts As New TimeSpan(dt.NumberOfDays, dt.NumberOfHours, dt.NumberOfMinutes, dt.NumberOfSeconds)
                    row.AddValue(Utilities.DateTimeManip.TimeSpanToString(ts, True, False, True), Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                  ' Every other column is written as its raw value with the Data style.
                  Case Else
                    row.AddValue(dr.GetValue(pair.Value), Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                End Select
              Next pair
            End While
            ' This first total row sums the charge list as a Cost total; the returned row is kept
            ' so a second value can be appended to it.
            row = AddTotalRowFromListToXLSX(worksheet, nonReimburseTotal, TotalType.Cost, 8, 1) 'start with the totals since this is the last row on the sheet  (could also start sheet with totals and move on)
            ' The mission funded sum goes in the next cell of that same row. With charges 10 and
            ' 20 and a mission funded charge of 5, this row shows 30 and 5.
            row.AddValue(missionFundedTotal.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
            'to have one total at the bottom, just add the two lists together here without removing the sum at the end 
            nonReimburseTotal.AddRange(missionFundedTotal)
            ' Merging the lists must come after the Cost row, or mission funded values would be
            ' counted in it too; in the example above this TotalCost row shows 35.
            AddTotalRowFromListToXLSX(worksheet, nonReimburseTotal, TotalType.TotalCost, 8, 0)
          End If
          ' Save runs whether or not rows were read, before the reader and command are disposed.
          worksheet.Save()
        End Using 'dr
      End Using 'cmd
    End Sub

    ''' <summary>
    ''' Gets calls for a bill to an XLSX.  Used with ExportCallsToXLSX
    ''' </summary>
    Private Function ExportCallsToXLSX_GetFieldList(forSQL As Boolean, accountType As Common.Schema.BillingAccount.Account_Type) As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
      ' Returns the same ten base fields for both modes; only the two charge fields at the end
      ' differ by forSQL and accountType.
      Dim cll As New Common.Schema.View.CallRecordList
      Dim lstSelect As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.Call_Date, False), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.DispatchTime, False), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.ResponseTime, False), Utilities.SQLAggregateFunction.None))
      ' CallDeviceTimeInSeconds is selected under the Call_Time name, which is the key
      ' ExportCallsToXLSX matches to format it as a duration.
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(cll.Fn(cll.Fields.CallDeviceTimeInSeconds, False), cll.Fn(cll.Fields.Call_Time, False), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.CallDeviceId, False), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.TripFrom, False), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.TripTo, False), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.MissionCode, False), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.WorkOrderNumber, False), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(cll.Fn(cll.Fields.VehicleLog, False), Utilities.SQLAggregateFunction.None))

      ' With forSQL True the aliases are bracketed for the SQL text; with False the same names are
      ' plain so they match the Select Case labels and header text.
      If forSQL Then
        ' Standard accounts label the total fee Charge; every other account type labels it
        ' Reimbursable Charge.
        If accountType = Common.Schema.BillingAccount.Account_Type.Standard Then
          lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(cll.Fn(cll.Fields.CallTotalFee, False), "[Charge]", Utilities.SQLAggregateFunction.None))
        Else
          lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(cll.Fn(cll.Fields.CallTotalFee, False), "[Reimbursable Charge]", Utilities.SQLAggregateFunction.None)) 'using a bracket to here to get 'key word' (raw sql) functionality
        End If
        ' Mission_Funded_Cost is always added as the last column, after the fee column.
        lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(cll.Fn(cll.Fields.Mission_Funded_Cost, False), "[Mission Funded Charge]", Utilities.SQLAggregateFunction.None))
      Else
        If accountType = Common.Schema.BillingAccount.Account_Type.Standard Then
          lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(cll.Fn(cll.Fields.CallTotalFee, False), "Charge", Utilities.SQLAggregateFunction.None))
        Else
          lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(cll.Fn(cll.Fields.CallTotalFee, False), "Reimbursable Charge", Utilities.SQLAggregateFunction.None))
        End If
        lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(cll.Fn(cll.Fields.Mission_Funded_Cost, False), "Mission Funded Charge", Utilities.SQLAggregateFunction.None))
      End If

      Return lstSelect
    End Function

    ''' <summary>
    ''' Gets a db command for a bill to Export  to an XLSX.  Used with ExportCallsToXLSX
    ''' </summary>
    Private Function ExportCallsToXLSX_GetDBCommand(daoManager As CoreBase.Root.DAOCore.IDAOManager, lstSelect As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)) As DbCommand
      ' Builds SELECT fields FROM the call view WHERE BillableAccount equals the bill's
      ' BilledHistoryGUID, optionally ANDed with the user's search group, then ordered.
      Dim cb As CoreBase.Root.DAOCore.ICommandBuilder = daoManager.CreateCommandBuilder
      Dim cll As New Common.Schema.View.CallRecordList
      cb.AddSelectClauseWithFieldList(lstSelect, False)
      cb.AddFromClause()
      ' The view name is added as raw text right after FROM.
      cb.AddRawSQLText(cll.ViewName)
      cb.AddWhereClause()
      ' The GUID is passed as a typed Guid value rather than written into the SQL text.
      cb.AddSQLExpression(cll.Fn(cll.Fields.BillableAccount, False), "=", m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)
      ' The extra filter is added only when m_group has items, so an empty group leaves the query
      ' filtered by bill alone.
      If m_group.HasItems Then
        cb.AddAndClause()
        cb.AddSearchGroup(m_group)
      End If
      ' Ordering comes from the separate sort-list function so calls appear grouped by billed
      ' date, then by call date.
      Dim sortList = ExportCallsToXLSX_GetSortList()
      cb.AddOrderByFromSortList(sortList)
      Return cb.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Gets sortList to export calls to XLSX
    ''' </summary>
    Private Function ExportCallsToXLSX_GetSortList() As List(Of CoreBase.Root.DAOCore.DAODataCommand.SortItem)
      ' Sort names come from the CallRecord schema, not the CallRecordList view used for the
      ' select and filter.
      Dim cll As New Common.Schema.CallRecord
      Dim sortList As New List(Of CoreBase.Root.DAOCore.DAODataCommand.SortItem)
      ' CallBilledDate is the primary sort key and Call_Date the secondary one.
      sortList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(cll.Fn(cll.Fields.CallBilledDate, False)))
      sortList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(cll.Fn(cll.Fields.Call_Date, False)))
      Return sortList
    End Function

    ''' <summary>
    ''' Exports Payments for a bill  to an XLSX.
    ''' </summary>
    ''' <param name="xlsxWorkbook"></param>
    ''' <remarks></remarks>
    Friend Sub ExportPaymentsToXLSX(xlsxWorkbook As Utilities.XLSX.Workbook, accountType As Common.Schema.BillingAccount.Account_Type)
      ' Unlike the calls export, fields here are matched through Fn with its single-argument
      ' overload.
      Dim fnd As New Common.Schema.View.BillingAccountFundingList
      Dim daoManager As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
      ' Only one field list is built because every alias here is a plain field name, so the same
      ' list serves the SQL, the ordinals and the headers.
      Dim lstSelectFields As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField) = ExportPaymentsToXLSX_GetFieldList()
      Dim worksheet As Utilities.XLSX.Workbook.Worksheet
      Dim row As Utilities.XLSX.Workbook.Worksheet.Row
      Dim paymentTotals As New List(Of Decimal)

      Using cmd As DbCommand = ExportPaymentsToXLSX_GetDBCommand(daoManager, lstSelectFields)
        Using dr As DbDataReader = daoManager.ExecutionManager.ExecuteReader(cmd)
          Dim positions As Dictionary(Of String, Integer) = GetOrdinalsFromDBDataReader(dr, lstSelectFields)
          Dim lstHeaderText As New List(Of String)
          For Each sf As CoreBase.Root.DAOCore.DAODataCommand.ISelectField In lstSelectFields
            lstHeaderText.Add(ReplaceUnderScoresInHeaders(sf.NameAs))
          Next sf
          ' City accounts get a sheet named Funding; all other account types get Payments.
          If accountType = Common.Schema.BillingAccount.Account_Type.City Then
            xlsxWorkbook.Worksheets.Add("Funding")
          Else
            xlsxWorkbook.Worksheets.Add("Payments")
          End If
          worksheet = xlsxWorkbook.Worksheets(xlsxWorkbook.Worksheets.Count - 1)
          ' Widths are given for seventeen columns, matching the seventeen fields in the payment
          ' field list.
          worksheet.AddColumnwidths({15, 15, 30, 15, 15, 15, 15, 15, 15, 15, 15, 15, 15, 15, 15, 15, 15})
          worksheet.AddColumnHeaderRow(lstHeaderText.ToArray)
          If dr.HasRows Then
            While dr.Read()
              row = worksheet.CreateDataRow
              For Each pair As KeyValuePair(Of String, Integer) In positions
                Select Case pair.Key
                  ' Only Net_Payment values are collected for the total; the value is passed as a
                  ' Decimal rather than as text.
                  Case fnd.Fn(fnd.Fields.Net_Payment)
                    Dim value As Decimal = dr.GetDecimal(pair.Value)
                    paymentTotals.Add(value)
                    row.AddValue(value, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                  ' These three amounts are styled as currency but not added to any total.
                  Case fnd.Fn(fnd.Fields.PaymentAmount), fnd.Fn(fnd.Fields.PaymentRate), fnd.Fn(fnd.Fields.Amount_Due)
                    row.AddValue(dr.GetValue(pair.Value), Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency) 'if only we could read the lables in this report
                  Case Else
                    row.AddValue(dr.GetValue(pair.Value), Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                End Select
              Next pair
            End While
            ' The total row is added only when at least one Net_Payment value was read.
            If paymentTotals.Count > 0 Then
              AddTotalRowFromListToXLSX(worksheet, paymentTotals, TotalType.Payment, 8, 1)
            End If
          End If
          worksheet.Save()
        End Using 'dr
      End Using 'cmd
    End Sub

    ''' <summary>
    ''' Gets  Payments for a bill  to an XLSX.  Used with ExportPaymentsToXLSX
    ''' </summary>
    Private Function ExportPaymentsToXLSX_GetFieldList() As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
      ' The order of fields here sets both the column order of the sheet and its header text.
      Dim fnd As New Common.Schema.View.BillingAccountFundingList
      Dim lstSelect As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.AgencyName), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.CompetitionType), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.CompetitionLongDescription), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.AgencyAcctNumber), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.DoFundable), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.PaymentNumber), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.PaymentAmount), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.PaymentRate), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.Amount_Due), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.Net_Payment), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.Received_Date), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.PaymentText), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.IsTotalPayment), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.FundingAccount), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.AccountCC), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.UserCC), Utilities.SQLAggregateFunction.None))
      lstSelect.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fnd.Fn(fnd.Fields.EffectiveDate), Utilities.SQLAggregateFunction.None))
      Return lstSelect
    End Function

    ''' <summary>
    ''' Gets a db command for a billing account, payment export to XLSX.  Used with ExportPaymentsToXLSX
    ''' </summary>
    Private Function ExportPaymentsToXLSX_GetDBCommand(daoManager As CoreBase.Root.DAOCore.IDAOManager, lstSelect As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)) As DbCommand
      ' Builds SELECT fields FROM the funding view WHERE BilledHistoryGUID equals the bill's GUID;
      ' no search group or ordering is applied, so row order is whatever the database returns.
      Dim cb As CoreBase.Root.DAOCore.ICommandBuilder = daoManager.CreateCommandBuilder
      Dim fnd As New Common.Schema.View.BillingAccountFundingList
      cb.AddSelectClauseWithFieldList(lstSelect, False)
      cb.AddFromClause()
      cb.AddRawSQLText(fnd.ViewName)
      cb.AddWhereClause()
      ' The payments view is filtered on its own BilledHistoryGUID column, while the calls view
      ' uses BillableAccount against the same GUID.
      cb.AddSQLExpression(fnd.Fn(fnd.Fields.BilledHistoryGUID), "=", m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)
      Return cb.BuildDbCommand(True)
    End Function
    ''' <summary>
    ''' Exports Adjustments for a bill  to an XLSX.
    ''' </summary>
    Friend Sub ExportAdjustmentsToXLSX(xlsxWorkbook As Utilities.XLSX.Workbook)
      ' The adjustment schema instance only supplies field names for matching reader columns.
      Dim aa As New Common.Schema.BillingAccountAdjustment
      Dim daoManager As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
      ' The command function for this list is called next but is not in this file; it is expected
      ' to filter by the same bill.
      Dim lstSelectFields As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField) = ExportAdjustmentsToXLSX_GetFieldList()
      Dim worksheet As Utilities.XLSX.Workbook.Worksheet
      Dim row As Utilities.XLSX.Workbook.Worksheet.Row
      Dim adjTotals As New List(Of Decimal)

      Using cmd As DbCommand = ExportAdjustmentsToXLSX_GetDBCommand(daoManager, lstSelectFields)
        Using dr As DbDataReader = daoManager.ExecutionManager.ExecuteReader(cmd)
          Dim positions As Dictionary(Of String, Integer) = GetOrdinalsFromDBDataReader(dr, lstSelectFields)
          Dim lstHeaderText As New List(Of String)
          For Each sf As CoreBase.Root.DAOCore.DAODataCommand.ISelectField In lstSelectFields
            lstHeaderText.Add(ReplaceUnderScoresInHeaders(sf.NameAs))
          Next sf
          ' The Adjustments sheet is named the same for every account type, so no accountType is
          ' taken.
          xlsxWorkbook.Worksheets.Add("Adjustments")
          worksheet = xlsxWorkbook.Worksheets(xlsxWorkbook.Worksheets.Count - 1)
          ' Six widths are set, with the wide fifth column taking the longest text.
          worksheet.AddColumnwidths({20, 20, 20, 20, 60, 20})
          worksheet.AddColumnHeaderRow(lstHeaderText.ToArray)
          If dr.HasRows Then
            While dr.Read()
              row = worksheet.CreateDataRow
              For Each pair As KeyValuePair(Of String, Integer) In positions
                Select Case pair.Key
                  ' Adjustment dates are written as short date text; GetDateTime requires a
                  ' non-null value here.
                  Case aa.Fn(aa.Fields.Adjustment_Date, False)
                    Dim value As Date = dr.GetDateTime(pair.Value)
                    row.AddValue(value.ToShortDateString, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                  ' Each adjustment amount is kept as a Decimal both in the cell and in the list
                  ' used for the total.
                  Case aa.Fn(aa.Fields.Adjustment_Amount, False)
                    Dim value As Decimal = dr.GetDecimal(pair.Value)
                    adjTotals.Add(value)
                    row.AddValue(value, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                  Case Else
                    row.AddValue(dr.GetValue(pair.Value), Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                End Select
              Next pair
            End While
            ' A total row is written only when at least one adjustment amount was read.
            If adjTotals.Count > 0 Then
              ' The Adjustment total uses offsets 0 and 1, unlike the 8 used for the payment and
              ' call totals.
              AddTotalRowFromListToXLSX(worksheet, adjTotals, TotalType.Adjustment, 0, 1)
            End If
          End If
          ' As in the other exports, the sheet is saved even when the query returned no rows,
          ' leaving headers only.
          worksheet.Save()
        End Using 'dr
      End Using 'cmd
    End Sub

#End Region ' Public Methods


  End Class
End Class
