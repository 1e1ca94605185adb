' Lists each billing run with its billing period dates, its fiscal year name, the aggregate detail
' columns and ten run miscellaneous columns. GetFields names every column with aggregate type
' None, and ViewFields caches that list in m_DbFields. CreateViewSelectQueryText turns the list
' into the select clause, then chains joins from fiscal year to period to run and on to the
' aggregate table. ViewFieldItem uses the same cached list to find a column by a Fields member's
' name. No group-by clause is built.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class BillingRunSummaryMenu
        Implements IClsDatabaseView

        Implements IClsDataDefinition

        ''' <summary>
        ''' Builds the list fresh on each call, and ViewFields calls it once and keeps the result.
        ''' Every column uses SqlAggregateType.None, which matches a select with no group-by clause,
        ''' and each alias is the ToString of a Fields member.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            ' Query is indexed with each source table's own Fields enum to pick a column. Run,
            ' FiscalYear and Period supply the run, year and date columns, and Summary supplies
            ' the aggregate detail.
            Dim Query = New QuerySchema
            Dim Fields As New DBFieldCollection

            ' Column(s)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.GUID), View.BillingRunSummaryMenu.Fields.GUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.BillingPeriodGUID), View.BillingRunSummaryMenu.Fields.BillingPeriodGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            ' The fiscal year name and the period dates come from the two tables joined ahead of
            ' the run. Because those joins are inner joins, a run whose period or fiscal year has
            ' no match is dropped.
            Fields.Add(Query.FiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), View.BillingRunSummaryMenu.Fields.Fiscal_Year_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Period(BillingPeriod.Fields.Billing_Start_Date), View.BillingRunSummaryMenu.Fields.Billing_Start_Date.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Period(BillingPeriod.Fields.Billing_End_Date), View.BillingRunSummaryMenu.Fields.Billing_End_Date.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Completion_Date), View.BillingRunSummaryMenu.Fields.Completion_Date.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            ' Summary columns come through the left outer join. A run with no aggregate rows still
            ' appears, with these columns null, and a run with several aggregate rows can appear
            ' once per row, repeating its run, period and year values.
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Site), View.BillingRunSummaryMenu.Fields.Site.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Funded_Program), View.BillingRunSummaryMenu.Fields.Funded_Program.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Account_Number), View.BillingRunSummaryMenu.Fields.Account_Number.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Customer_Code), View.BillingRunSummaryMenu.Fields.Customer_Code.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Vendor_Name), View.BillingRunSummaryMenu.Fields.Vendor_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Invoice_Number), View.BillingRunSummaryMenu.Fields.Invoice_Number.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Exchange_Rate_Type), View.BillingRunSummaryMenu.Fields.Exchange_Rate_Type.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Billing_Currency), View.BillingRunSummaryMenu.Fields.Billing_Currency.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Exchange_Rate), View.BillingRunSummaryMenu.Fields.Exchange_Rate.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Organization_Name), View.BillingRunSummaryMenu.Fields.Organization_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Type_of_Service_ID), View.BillingRunSummaryMenu.Fields.Type_of_Service_ID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Billing_Action_Type), View.BillingRunSummaryMenu.Fields.Billing_Action_Type.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Cost_Type), View.BillingRunSummaryMenu.Fields.Cost_Type.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Is_Mission_Funded), View.BillingRunSummaryMenu.Fields.Is_Mission_Funded.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            ' Amounts pass through unsummed here, so each aggregate row keeps its own Total_Amount
            ' and Foreign_Currency_Total_Amount.
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Total_Amount), View.BillingRunSummaryMenu.Fields.Total_Amount.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.Foreign_Currency_Total_Amount), View.BillingRunSummaryMenu.Fields.Foreign_Currency_Total_Amount.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            ' The GUID columns that follow carry the aggregate row's key columns next to the name
            ' columns listed above, for example SiteGUID alongside Site.
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.SiteGUID), View.BillingRunSummaryMenu.Fields.SiteGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.BillingFundedProgramGUID), View.BillingRunSummaryMenu.Fields.BillingFundedProgramGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.BillingAccountGUID), View.BillingRunSummaryMenu.Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.VendorGUID), View.BillingRunSummaryMenu.Fields.VendorGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.OrganizationGUID), View.BillingRunSummaryMenu.Fields.OrganizationGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.TypeOfServiceGUID), View.BillingRunSummaryMenu.Fields.TypeOfServiceGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.CustomerCodeGUID), View.BillingRunSummaryMenu.Fields.CustomerCodeGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.VendorInvoiceGUID), View.BillingRunSummaryMenu.Fields.VendorInvoiceGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.ExchangeRateTypeGUID), View.BillingRunSummaryMenu.Fields.ExchangeRateTypeGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Summary(BillingPeriodAggregate.Fields.CurrencyExchangeRateMainGUID), View.BillingRunSummaryMenu.Fields.CurrencyExchangeRateMainGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            ' The ten miscellaneous columns come from the run table, so they carry the run's own
            ' values even when the outer join finds no aggregate row.
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_1), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_1.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_2), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_2.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_3), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_3.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_4), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_4.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_5), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_5.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_6), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_6.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_7), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_7.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_8), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_8.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_9), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_9.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
            Fields.Add(Query.Run(BillingPeriodRun.Fields.Billing_Run_Misc_10), View.BillingRunSummaryMenu.Fields.Billing_Run_Misc_10.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

            Return Fields

        End Function

        ''' <summary>
        ''' Builds the select list and FROM, then the joins. No WHERE or group-by clause is added,
        ''' so every run that has a period and a fiscal year is listed.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim Query = New QuerySchema
                Dim StringBuilder As New System.Text.StringBuilder(1024)

                '' create the select columns
                StringBuilder.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                '' from
                StringBuilder.Append(FROM)

                ' DAOSqlJoin receives this builder, so each join call adds to the same text,
                ' directly after FROM and in call order; reordering the calls reorders the joins.
                Dim Joiner As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(StringBuilder)
                ' Starts the chain by joining fiscal year to period on FiscalYear GUID equal to
                ' Period FiscalYearGUID. Only this call passes True as the fifth argument, and
                ' each later call starts from a table already brought in.
                Joiner.AddInnerJoin(Query.FiscalYear.TableName, Query.FiscalYear.Fn(BillingFiscalYear.Fields.GUID, False), Query.Period.TableName, Query.Period.Fn(BillingPeriod.Fields.FiscalYearGUID, False), True, Nothing, False)
                ' Inner join from period to run on Period GUID equal to Run BillingPeriodGUID; a
                ' run whose period is missing drops out of the view.
                Joiner.AddInnerJoin(Query.Period.TableName, Query.Period.Fn(BillingPeriod.Fields.GUID, False), Query.Run.TableName, Query.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID, False), False, Nothing, False)
                ' Left outer join from run to the aggregate table on Run GUID equal to Summary
                ' BillingRunGUID, which keeps runs that have no aggregate rows.
                Joiner.AddLeftOuterJoin(Query.Run.TableName, Query.Run.Fn(BillingPeriodRun.Fields.GUID, False), Query.Summary.TableName, Query.Summary.Fn(BillingPeriodAggregate.Fields.BillingRunGUID, False), False, Nothing, False)

                Return StringBuilder.ToString

            End Get
        End Property

        ''' <summary>
        ''' Holds the GetFields result after the first read of ViewFields or ViewFieldItem, and is
        ''' Nothing until then.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Returns the field name as given, or prefixed with ViewName and DOT when
        ''' includeViewName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get

                ' Example: Fn(Fields.Fiscal_Year_Name) returns Fiscal_Year_Name, the same alias
                ' GetFields gave that column.
                If includeViewName Then
                    Return ViewName & DOT & whichField.ToString
                Else
                    Return whichField.ToString
                End If

            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Builds the list only on first read, and later reads return the same collection
                ' instance. Any change a caller makes to it is therefore seen by every later query
                ' built from it.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Goes through ViewFields rather than GetFields, so the cache is filled in one
                ' place only.
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                ' Lookup is by the member's name, not its position, so the enum's order need not
                ' follow GetFields. Add, AllottedAmount_sum and TotalBilled_sum have no column
                ' registered under their names.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return Me.ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Members double as column aliases through ToString, so renaming one changes the SQL
        ''' column name that GetFields registers and Fn returns.
        ''' </summary>
        Public Enum Fields
            Add
            AllottedAmount_sum
            TotalBilled_sum
            BillingPeriodGUID
            Fiscal_Year_Name
            Completion_Date
            CustomerCodeGUID
            Funded_Program
            GUID
            Billing_Start_Date
            Billing_End_Date
            Site
            Account_Number
            Customer_Code
            Vendor_Name
            Invoice_Number
            Exchange_Rate_Type
            Billing_Currency
            Exchange_Rate
            Organization_Name
            Type_of_Service_ID
            Billing_Action_Type
            Cost_Type
            Is_Mission_Funded
            Total_Amount
            Foreign_Currency_Total_Amount
            SiteGUID
            BillingFundedProgramGUID
            BillingAccountGUID
            VendorGUID
            OrganizationGUID
            TypeOfServiceGUID
            VendorInvoiceGUID
            ExchangeRateTypeGUID
            CurrencyExchangeRateMainGUID
            Billing_Run_Misc_1
            Billing_Run_Misc_2
            Billing_Run_Misc_3
            Billing_Run_Misc_4
            Billing_Run_Misc_5
            Billing_Run_Misc_6
            Billing_Run_Misc_7
            Billing_Run_Misc_8
            Billing_Run_Misc_9
            Billing_Run_Misc_10
        End Enum
    End Class

End Class
End Namespace
