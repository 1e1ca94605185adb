' Produces a month-by-month financial summary for one billing account and fiscal year. DoList is
' routed to DoFinancialSummaryReport, which takes the account GUID and fiscal year from the search
' group in the model state. It runs one raw SQL query built by GetFinancialSummary_Command and
' names the result table FinancialSummary. SetExtendedColumnProperties then marks the money
' columns as currency and sets readable captions, and the DataSet is stored under "DataSet". The
' CN enum names serve both as the SQL column aliases and as the DataTable column names looked up
' afterwards, so a rename changes both together.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Binding.ADONet.Properties
Imports Unique.CAIRS.Common.DTO.Table
Imports Unique.CAIRS.Common.Search
Imports Unique.DTO
Imports Unique.Utilities.Search

Public Class FinancialSummaryReport
    Inherits DAOBase

    ''' <summary>
    ''' ColumnText turns these names into SQL aliases, and SetExtendedColumnProperties uses the same
    ''' names to find the result columns, so each member must match an alias in the query.
    ''' </summary>
    Enum CN
        FY
        Year
        Month
        Funded_Amount
        Onetime_Charge
        Recurring_Charge
        Call_Charge
        Adjustment
        Total_Charge
        All_Charges_YTD
        Recurring_Call_Charges_YTD
        Current_Balance
        Projected_Balance
    End Enum

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    ''' <summary>
    ''' Only the action class and display name are set; no schema or displays are configured.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim pSettings As New DAOBaseHelper(CType(New Common.Actions.FinancialSummaryReport, IActionClass), "Financial Summary Report")
        Return pSettings
    End Function

    ''' <summary>
    ''' This action depends on a properly defined search group holding the account and the fiscal year.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal modelState As Utilities.ModelState)
        ' A list request on this class returns the report query's DataSet.
        DoFinancialSummaryReport(modelState)
    End Sub

    Private Sub DoFinancialSummaryReport(modelState As Unique.Utilities.ModelState)
        ' The helper's DB runs the command, and the helper is also passed to the command builder,
        ' so both use the same helper.
        Dim pHelper As New DAOHelper(Nothing, Nothing, Nothing)

        ' TryCast yields Nothing when the key is missing or holds another type, which triggers the
        ' exception below.
        Dim sGroup As Utilities.Search.Group = TryCast(modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
        If sGroup Is Nothing Then
            Throw New Exception("An account and fiscal year search group is required to show this view")
        Else
            ' Position matters: item 0 must hold the account GUID and item 1 the fiscal year. A
            ' Nothing ParameterValue throws on ToString.
            Dim acctGUID As String = sGroup.Items(0).ParameterValue.ToString
            Dim fy As String = sGroup.Items(1).ParameterValue.ToString
            Dim dsFinSum As New DataSet
            Dim acctCmd As DbCommand = GetFinancialSummary_Command(pHelper, acctGUID, fy)
            dsFinSum = pHelper.DB.ExecuteDataSet(acctCmd)
            ' Renamed so consumers of the DataSet can find the table by the name FinancialSummary.
            dsFinSum.Tables(0).TableName = "FinancialSummary"
            SetExtendedColumnProperties(dsFinSum.Tables(0))
            modelState.HashTable.Add("DataSet", dsFinSum)
        End If

    End Sub

    Private Function GetFinancialSummary_Command(doHelper As DAOHelper, accountGUID As String, fiscalYear As String) As DbCommand
        Dim pBillHist As New Common.Schema.BilledHistory
        Dim pFunding As New Common.Schema.BillingAccountFunding
        Dim pCmdBldr As New DAOHelper.DAOCommandBuilder(doHelper)


        ' Outer columns appear in enum order, each followed by a comma, because Projected_Balance
        ' is appended last without one.
        pCmdBldr.AddRawSQLText("Select ")
        pCmdBldr.AddRawSQLText(ColumnText(CN.FY) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Year) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Month) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Funded_Amount) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Onetime_Charge) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Recurring_Charge) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Call_Charge) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Adjustment) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Total_Charge) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.All_Charges_YTD) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Recurring_Call_Charges_YTD) & ",")
        pCmdBldr.AddRawSQLText(ColumnText(CN.Current_Balance) & ",")
        ' Average monthly recurring and call charge times the months left, subtracted from
        ' funding. Example: funding 12000, Recurring_Call_Charges_YTD 3000 at rownum 3 gives
        ' 3000/3 = 1000, times 9 = 9000, so the projection is 3000. ROW_NUMBER starts at 1, so
        ' there is no division by zero. Rownum is unique per inner row, so each outer group holds
        ' one row and SUM passes the value through.
        pCmdBldr.AddRawSQLText("SUM(ISNULL(Funded_Amount,0) - ((ISNULL(Recurring_Call_Charges_YTD,0)  / rownum) * (12-rownum))) as " & ColumnText(CN.Projected_Balance))
        pCmdBldr.AddRawSQLText("  from ")
        pCmdBldr.AddRawSQLText("( Select ")
        pCmdBldr.AddRawSQLText(pBillHist.Fn(BilledHistory.Fields.GUID, False) & " as BilledHistoryGUID, ")
        ' Numbers the account's billed rows for the year 1, 2, 3… by Bill_To_Date; the projection
        ' treats this as months elapsed. Ties on the same date get no guaranteed order.
        pCmdBldr.AddRawSQLText("ROW_NUMBER() Over(Order By " & pBillHist.Fn(BilledHistory.Fields.Bill_To_Date, False) & ") as RowNum, ")
        pCmdBldr.AddRawSQLText(pBillHist.Fn(BilledHistory.Fields.Fiscal_Year, False) & " as FY, ")
        pCmdBldr.AddRawSQLText("YEAR(" & pBillHist.Fn(BilledHistory.Fields.Bill_To_Date, False) & ") as [Year], ")
        pCmdBldr.AddRawSQLText("MONTH(" & pBillHist.Fn(BilledHistory.Fields.Bill_To_Date, False) & ") as [Month], ")
        ' SUM over no matching funding rows yields NULL, which ISNULL turns into 0 here.
        pCmdBldr.AddRawSQLText("ISNULL(f.funding,0) as Funded_Amount, ")
        pCmdBldr.AddRawSQLText("ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_OneTime_Charge, False) & ",0) as Onetime_Charge, ")
        pCmdBldr.AddRawSQLText("ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_Recurring_Charge, False) & ",0) as Recurring_Charge, ")
        pCmdBldr.AddRawSQLText("ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_Call_Charge, False) & ",0) as Call_Charge, ")
        pCmdBldr.AddRawSQLText("ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Adjustment_Charge, False) & ",0) as Adjustment, ")
        ' Adds the four charges of this single billed row, with nulls as zero. Example: 100 + 50 +
        ' 25 - 10 = 165. The inner GROUP BY includes h.guid, so SUM never spans rows.
        pCmdBldr.AddRawSQLText("SUM(ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_OneTime_Charge, False) & ",0) + ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_Recurring_Charge, False) & ",0) + ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_Call_Charge, False) & ",0) + ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Adjustment_Charge, False) & ",0)) as Total_Charge,")
        pCmdBldr.AddRawSQLText("ytda.All_Charges_YTD,")
        pCmdBldr.AddRawSQLText("ytdr.Recurring_Call_Charges_YTD,")
        ' Funding to date minus charges to date. Example: 5000 - 1200 = 3800. ytda always includes
        ' the current row itself, so it is not NULL.
        pCmdBldr.AddRawSQLText("SUM(ISNULL(f.funding,0) - ytda.All_Charges_YTD) as Current_Balance ")
        pCmdBldr.AddRawSQLText("From " & pBillHist.TableName & " h ")
        ' Sums Net_Payment of the account's funding records whose endDate is on or before this
        ' row's Bill_To_Date, giving funding to date.
        pCmdBldr.AddRawSQLText("Cross Apply (Select SUM(ISNULL(" & pFunding.Fn(Common.Schema.BillingAccountFunding.Fields.Net_Payment, False) & ",0)) as funding From " & pFunding.TableName & " WHERE " & pFunding.Fn(Common.Schema.BillingAccountFunding.Fields.BillingAccountGUID, False) & "=@AccountGUID AND " & pFunding.Fn(Common.Schema.BillingAccountFunding.Fields.endDate, False) & "<=" & pBillHist.Fn(BilledHistory.Fields.Bill_To_Date, False) & " AND " & pBillHist.Fn(BilledHistory.Fields.Fiscal_Year, False) & "=@FiscalYear) f ")
        ' Running total of all four charges for the account and year up to and including this
        ' Bill_To_Date; rows sharing a date are counted together.
        pCmdBldr.AddRawSQLText("Cross Apply (Select SUM(ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_OneTime_Charge, False) & ",0) + ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_Call_Charge, False) & ",0) + ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_Recurring_Charge, False) & ",0) + ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Adjustment_Charge, False) & ",0)) AS All_Charges_YTD " & "FROM " & pBillHist.TableName & " WHERE " & pBillHist.Fn(BilledHistory.Fields.BillingAccountGUID, False) & "=@AccountGUID AND (" & pBillHist.Fn(BilledHistory.Fields.Bill_To_Date, False) & "<= h.Bill_To_Date) AND " & _
                            pBillHist.Fn(BilledHistory.Fields.Fiscal_Year, False) & "=@FiscalYear) ytda ")
        ' Same running total limited to call and recurring charges; it feeds the projection's
        ' monthly average.
        pCmdBldr.AddRawSQLText("Cross Apply (Select SUM(ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_Call_Charge, False) & ",0) + ISNULL(" & pBillHist.Fn(BilledHistory.Fields.Total_Recurring_Charge, False) & ",0)) as Recurring_Call_Charges_YTD FROM " & pBillHist.TableName & " WHERE " & pBillHist.Fn(BilledHistory.Fields.BillingAccountGUID, False) & "=@AccountGUID AND (" & pBillHist.Fn(BilledHistory.Fields.Bill_To_Date, False) & "<= h.Bill_To_Date) AND " & pBillHist.Fn(BilledHistory.Fields.Fiscal_Year, False) & "=@FiscalYear) ytdr ")
        pCmdBldr.AddRawSQLText(" WHERE h.BillingAccountGUID=@AccountGUID AND " & pBillHist.Fn(BilledHistory.Fields.Fiscal_Year, False) & "=@FiscalYear")
        ' Every non-aggregated inner column is listed so the SUMs above are legal, and h.guid
        ' keeps one group per billed history row.
        pCmdBldr.AddRawSQLText(" GROUP BY f.funding, ytda.All_Charges_YTD, ytdr.Recurring_Call_Charges_YTD, h.guid, " & pBillHist.Fn(BilledHistory.Fields.Adjustment_Charge, False) & "," & pBillHist.Fn(BilledHistory.Fields.Bill_To_Date, False) & "," & pBillHist.Fn(BilledHistory.Fields.Total_Call_Charge, False) & "," & pBillHist.Fn(BilledHistory.Fields.Total_OneTime_Charge, False) & "," & pBillHist.Fn(BilledHistory.Fields.Total_Recurring_Charge, False) & "," & pBillHist.Fn(BilledHistory.Fields.Fiscal_Year, False))
        pCmdBldr.AddRawSQLText(") r ")
        ' Groups on every r column plus rownum, which the outer SUM needs to be valid SQL.
        pCmdBldr.AddRawSQLText("group by ")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.FY) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Year) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Month) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Funded_Amount) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Onetime_Charge) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Recurring_Charge) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Call_Charge) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Adjustment) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Total_Charge) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.All_Charges_YTD) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Recurring_Call_Charges_YTD) & ",")
        pCmdBldr.AddRawSQLText("r." & ColumnText(CN.Current_Balance) & ",")
        pCmdBldr.AddRawSQLText(" rownum ")

        Dim pCmd As DbCommand = pCmdBldr.BuildDbCommand(True)
        ' These names must match the @AccountGUID and @FiscalYear placeholders written into the
        ' SQL text above. Both are bound as strings.
        AddStringParameter(pCmd, "@AccountGUID", accountGUID)
        AddStringParameter(pCmd, "@FiscalYear", fiscalYear)
        Return pCmd
    End Function

    Private Shared Sub AddStringParameter(cmd As DbCommand, name As String, value As String)
        ' CreateParameter gives a parameter of the command's own provider type.
        Dim param As DbParameter = cmd.CreateParameter()
        param.ParameterName = name
        param.DbType = DbType.String
        param.Value = value
        cmd.Parameters.Add(param)
    End Sub

    ''' <summary>
    ''' By default the enum name is returned as is, e.g. Funded_Amount; with replaceUnderscore it
    ''' becomes Funded Amount.
    ''' </summary>
    Private Function ColumnText(columnName As CN, Optional replaceUnderscore As Boolean = False) As String
        If replaceUnderscore Then
            Return columnName.ToString.Replace("_", " ")
        End If
        Return columnName.ToString
    End Function

    ''' <summary>
    ''' Looks columns up by the same CN names used as aliases. FY, Year and Month are left without a
    ''' currency format.
    ''' </summary>
    Private Sub SetExtendedColumnProperties(table As DataTable)
        Dim col As DataColumn
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Funded_Amount.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Onetime_Charge.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Recurring_Charge.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Call_Charge.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Adjustment.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Total_Charge.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.All_Charges_YTD.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Recurring_Call_Charges_YTD.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Current_Balance.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(CN.Projected_Balance.ToString)) = CoreBase.Binding.ADONet.Properties.DataFormat.Currency

        ' Only the caption changes, e.g. Recurring_Call_Charges_YTD becomes "Recurring Call
        ' Charges YTD"; ColumnName stays, so lookups by name still work.
        For Each col In table.Columns
            col.Caption = col.ColumnName.Replace("_", " ")
        Next


    End Sub

End Class
