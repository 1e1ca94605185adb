' Serves a billing account's running-balance view to the portal. Settings ties rows to the parent
' billing account and sorts them newest first. DoList lets the base class fill the list, then
' relabels or hides columns by account type. Two custom action keys skip the standard flow: one
' returns the running total on the account's latest effective date, and the other builds a
' per-period payment or funding history. Both store their result, possibly Nothing, under DataSet.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.Utilities.ConvHelper
Imports Unique.Utilities.GuidHelper
Imports Unique.CAIRS.Common.Display
Imports System.Data.Common
Imports System.Drawing

Public Class PortalRunningBalance
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim _settings = New DAOBaseHelper(New Actions.PortalRunningBalance, "Bill Total")
        With _settings
            .ParentGuidFieldName = Schema.View.PortalRunningBalance.Fields.BillingAccountGUID.ToString()
            .SourceSchema = New Schema.View.PortalRunningBalance
            ' The descending sort puts the most recent effective date at the top of the list.
            .PrimarySortField = Schema.View.PortalRunningBalance.Fields.Effective_Date.ToString() & " DESC"

        End With

        With _settings.Displays
            .InsertUpdate = "PortalRunningBalance.List"
            .List = "PortalRunningBalance.List"

        End With

        Return _settings
    End Function

    ''' <summary>
    ''' Routes the two portal-specific keys to their handlers. Every other key goes on to the base
    ''' class unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

        Select Case p_modelState.ActionKey

            Case "PortalRunningBalance.LIST.GetTotalAmountDue"
                Do_GetTotalAmountDue(p_modelState)

            Case "PortalRunningBalance.LIST.Payment"
                Do_GetPayment(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    'Once we pull our dataset, update column captions
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        ' Order matters here. The caption step reads the DataSet entry from the model state, so it
        ' runs after the base list call.
        MyBase.DoList(p_modelState)
        UpdateCaptionsForPortalRunningBalance(p_modelState)
    End Sub

    Private Sub UpdateCaptionsForPortalRunningBalance(p_modelState As ModelState)
        Dim result As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        ' If there is no PortalRunningBalance table, captions and visibility are left as they are.
        If result.Tables.Contains("PortalRunningBalance") Then
            With result.Tables("PortalRunningBalance")
                ' An AccountType that TryBoolean reads as False, such as 0, means a billing
                ' account. The statement-balance and SAC charge columns are hidden, and the charge
                ' and payment columns get plain captions.
                If TryBoolean(p_modelState.HashTable("AccountType")) = False Then ' Account Type = 0 for billing, 1 for MF
                    Common.Display.Properties.ColumnVisible(.Columns(schema.View.PortalRunningBalance.Fields.REIMBURSABLE_STATEMENT_BALANCE.ToString()), True) = False
                    Common.Display.Properties.ColumnVisible(.Columns(schema.View.PortalRunningBalance.Fields.SAC_CHARGE.ToString()), True) = False
                    Common.Display.Properties.ColumnVisible(.Columns(schema.View.PortalRunningBalance.Fields.SAC_STATEMENT_BALANCE.ToString()), True) = False

                    SetColumnCaptionIfColumnExists(result.Tables("PortalRunningBalance"), schema.View.PortalRunningBalance.Fields.REIMBURSABLE_CHARGE.ToString(), "Charge")
                    SetColumnCaptionIfColumnExists(result.Tables("PortalRunningBalance"), schema.View.PortalRunningBalance.Fields.PAYMENT_D.ToString(), "Payment")
                Else
                    ' Any other AccountType is treated as mission funded. No columns are hidden
                    ' here, and six columns get captions that name reimbursable and mission-funded
                    ' amounts.
                    SetColumnCaptionIfColumnExists(result.Tables("PortalRunningBalance"), schema.View.PortalRunningBalance.Fields.REIMBURSABLE_CHARGE.ToString(), "Reimbursable Charge")
                    SetColumnCaptionIfColumnExists(result.Tables("PortalRunningBalance"), schema.View.PortalRunningBalance.Fields.REIMBURSABLE_STATEMENT_BALANCE.ToString(), "Reimbursable Statement Balance")
                    SetColumnCaptionIfColumnExists(result.Tables("PortalRunningBalance"), schema.View.PortalRunningBalance.Fields.SAC_CHARGE.ToString(), "Mission Funded Charge")
                    SetColumnCaptionIfColumnExists(result.Tables("PortalRunningBalance"), schema.View.PortalRunningBalance.Fields.PAYMENT_D.ToString(), "Funding")
                    SetColumnCaptionIfColumnExists(result.Tables("PortalRunningBalance"), schema.View.PortalRunningBalance.Fields.SAC_STATEMENT_BALANCE.ToString(), "Mission Funded Statement Balance")
                    SetColumnCaptionIfColumnExists(result.Tables("PortalRunningBalance"), schema.View.PortalRunningBalance.Fields.REIMBURSABLE_PREVIOUS_BALANCE.ToString(), "Reimbursable Previous Balance")

                End If
            End With

        End If

    End Sub

#Region "Portal Amount Due"


    Private Sub Do_GetTotalAmountDue(ByVal modState As ModelState)
        Dim DBHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dCmd As DbCommand
        Dim rtnds As DataSet = Nothing
        Dim acctguid As Guid

        ' AccountGUID must be present and in a format New Guid accepts, or the conversion throws
        ' before any query runs.
        acctguid = New Guid(modState.HashTable("AccountGUID").ToString())

        ' A Nothing command means the account has no effective dates. In that case no query runs,
        ' and the DataSet entry is stored as Nothing for the caller to handle.
        dCmd = GetBalanceCommand(DBHelper, acctguid)
        If dCmd IsNot Nothing Then rtnds = DBHelper.DB.ExecuteDataSet(dCmd)

        modState.HashTable.Add("DataSet", rtnds)
    End Sub

    ''' <summary>
    ''' Runs the first query itself to find the account's latest effective date, then builds a
    ''' select of RunnningTotal for that date. For example, rows dated D1 &lt; D2 &lt; D3 give D3,
    ''' and every D3 row for the account is returned, so two rows sharing that date give two totals.
    ''' </summary>
    Private Function GetBalanceCommand(ByVal daoHelper As DAOHelper, ByVal accountGuid As Guid) As DbCommand
        Dim bldr As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim pSchema As New Schema.View.PortalRunningBalance
        Dim cmd As DbCommand
        Dim maxdate As Object = Nothing
        Dim recentdate As DateTime = DateTime.MaxValue

        'Get Max Billing date for acct
        cmd = GetMaxDateCommand(daoHelper, accountGuid)
        maxdate = daoHelper.DB.ExecuteScalar(cmd)
        ' An account with no rows makes MAX return NULL, which arrives as DBNull. Both that and
        ' Nothing end the method without a command.
        If maxdate Is Nothing OrElse maxdate Is DBNull.Value Then Return Nothing


        recentdate = CDate(maxdate)

        bldr.AddRawSQLText("SELECT " & pSchema.Fn(schema.View.PortalRunningBalance.Fields.RunnningTotal))
        bldr.AddRawSQLText(" FROM " & pSchema.ViewName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(pSchema.Fn(schema.View.PortalRunningBalance.Fields.Effective_Date), " = ", recentdate, System.Data.DbType.Date)
        bldr.AddRawSQLText(" AND ")
        bldr.AddSQLExpression(pSchema.Fn(schema.View.PortalRunningBalance.Fields.BillingAccountGUID), " = ", accountGuid, System.Data.DbType.Guid)

        Return bldr.BuildDbCommand
    End Function

    Private Function GetMaxDateCommand(ByVal daoHelper As DAOHelper, ByVal accountGuid As Guid) As DbCommand
        Dim bldr As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim pSchema As New Schema.View.PortalRunningBalance

        'Get Max billing period for account
        bldr.AddRawSQLText(" SELECT MAX(" & pSchema.Fn(schema.View.PortalRunningBalance.Fields.Effective_Date) & ") as maxdate")
        bldr.AddRawSQLText(" FROM " & pSchema.ViewName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(pSchema.Fn(schema.View.PortalRunningBalance.Fields.BillingAccountGUID), " = ", accountGuid, System.Data.DbType.Guid)

        Return bldr.BuildDbCommand
    End Function

#End Region

#Region "Portal Payment Detail"

    Private Sub Do_GetPayment(ByVal modState As ModelState)
        Dim DBHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dCmd As DbCommand
        Dim rtnds As DataSet = Nothing

        dCmd = GetPaymentsFundingCommand(DBHelper, modState)
        If dCmd IsNot Nothing Then rtnds = DBHelper.DB.ExecuteDataSet(dCmd)

        modState.HashTable.Add("DataSet", rtnds)
    End Sub

    ''' <summary>
    ''' Builds one row per billing-history period for the account and fiscal year in the model
    ''' state. Each row holds the period, its running payment or funding total, the period's own
    ''' payment, a clamped amount due and an unclamped balance.
    ''' </summary>
    Private Function GetPaymentsFundingCommand(ByVal daoHelper As DAOHelper, ByVal modState As ModelState) As DbCommand
        Dim bldr As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim billledhistorynew As New Unique.DTO.Table.BilledHistory.SchemaName
        Dim accountGuid As Guid = GuidHelper.ObjectToGuid(modState.HashTable("GUID"))
        ' CByte of a missing AccountType gives 0, so an absent value falls back to a billing
        ' account.
        Dim accountType As Schema.BillingAccount.Account_Type = CType(CByte(modState.HashTable("AccountType")), Schema.BillingAccount.Account_Type) '0 or Nothing = Billing. 1 = Mission Funded
        Dim fiscalYear As String = CStr(modState.HashTable("FiscalYear"))
        Dim paymentname As String = "[Total Payments]"
        Dim addname As String = "[Added Payments]"
        ' Amount due is the sum of five charge fields: one-time, recurring, call, previous balance
        ' and adjustment.
        Dim amountdue As String = billledhistorynew.FnTotalOneTimeCharge(False) & " + " & billledhistorynew.FnTotalRecurringCharge(False) & " + " & billledhistorynew.FnTotalCallCharge(False) & " + " & billledhistorynew.FnPreviousBalance(False) & " + " & billledhistorynew.FnAdjustmentCharge(False)

        If accountType = Schema.BillingAccount.Account_Type.MF Then
            paymentname = "[Total Funds]"
            addname = "[Added Funds]"
        End If

        'Get select data
        bldr.AddRawSQLText("SELECT CONVERT(VARCHAR(10)," & billledhistorynew.FnBillFromDate(False) & ", 101) + '-' + ")
        bldr.AddRawSQLText("CONVERT(VARCHAR(10)," & billledhistorynew.FnBillToDate(False) & ", 101) as [Billing Period], ")
        bldr.AddRawSQLText("rt.RunningTotal as " & paymentname & ", ")
        bldr.AddRawSQLText(billledhistorynew.FnPayment(False) & " as " & addname & ", ")
        ' Sums of zero or less show as 0. A sum of -15 gives an Amount Due of 0, while 40 stays
        ' 40.
        bldr.AddRawSQLText("[Amount Due] = CASE WHEN " & amountdue & " <= '0' THEN '0' ELSE " & amountdue & " END, ")
        ' Balance is not clamped: a sum of -15 with a payment of 5 gives -20.
        bldr.AddRawSQLText(amountdue & " - " & billledhistorynew.FnPayment(False) & " as [Balance]")


        'Get the sub Select command
        bldr.AddRawSQLText(" FROM " & billledhistorynew.TableOrViewName() & " bh")
        ' For each outer row, the applied subquery sums the payments of rows whose bill-from date
        ' is on or before that row's. Payments of 100, 50 and 25 give running totals of 100, 150
        ' and 175. Two rows with the same bill-from date share a total that includes both.
        bldr.AddRawSQLText(" CROSS APPLY (SELECT SUM(" & (billledhistorynew.FnPayment(False)) & ") as RunningTotal")
        bldr.AddRawSQLText(" FROM " & billledhistorynew.TableOrViewName())
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddRawSQLText("" & billledhistorynew.FnBillFromDate(False) & " <= bh." & billledhistorynew.FnBillFromDate(False)) 'where billdate of rt lessthan or equal to billdate of parent .. rows from billedhistory are same row or previous records
        bldr.AddRawSQLText(" AND ")
        ' The inner filter keeps other accounts and fiscal years out of the sum. The outer WHERE
        ' separately limits which rows are listed, so both filters are needed.
        bldr.AddSQLExpression(billledhistorynew.FnBillingAccountGUID(False), " = ", accountGuid, System.Data.DbType.Guid)
        bldr.AddRawSQLText(" AND ")
        bldr.AddSQLExpression(billledhistorynew.FnFiscalYear(False), " = ", fiscalYear, System.Data.DbType.String)
        bldr.AddRawSQLText(") as rt")


        ''''''''WHERE:
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(billledhistorynew.FnBillingAccountGUID(False), " = ", accountGuid, System.Data.DbType.Guid)
        bldr.AddRawSQLText(" AND ")
        bldr.AddSQLExpression(billledhistorynew.FnFiscalYear(False), " = ", fiscalYear, System.Data.DbType.String)
        'Add orderby
        bldr.AddRawSQLText(" ORDER BY ")
        bldr.AddRawSQLText(billledhistorynew.FnBillFromDate(False))


        Return bldr.BuildDbCommand

    End Function

#End Region

End Class
