' Builds the data behind a billing report for one bill history record and hands each report
' section to a builder that a derived class supplies. The constructor first makes sure the bill
' history has a current row. It then fills one shared set of common values from the database, such
' as account number, cycle period, bill dates, balances, charge totals and organization fields.
' Last, it asks the derived class for the per-section value list. The public Add methods each look
' up an abstract builder by charge type and call BuildReportSection on it. The nested value
' classes pair a raw value with its display text, and CallRecordSearchManager appends call-type
' conditions to a call record query for one billing account.
Imports System.Collections.Generic
Imports Unique.CAIRS.Core.Business.Billing.Report.Builder
Imports Unique.CAIRS.Common.Helpers.Table.Report
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Core.Business.Billing.Report.Settings
Imports Unique.CAIRS.Common.Settings.Billing.ReportConfig
Imports Unique.CAIRS.Core.Business.Billing.Report

Namespace Billing.Report.Builder

    ''' <summary>
    ''' Base for the report separation helpers. Derived classes supply the section value list, the
    ''' section builders and their own disposal. This class supplies the common values and routes
    ''' the IBillReportHelper members to those builders.
    ''' </summary>
    Friend MustInherit Class BaseReportSeparationHelper
        Inherits Unique.Utilities.BaseClass.DisposableBase
        Implements Unique.CAIRS.Core.Business.Billing.Report.Builder.IBillReportHelper


#Region "SECTIONS - SECTIONHELPER - NEW"

        ''' <summary>
        ''' Bill history whose current row feeds every common value. The constructor moves it to its
        ''' first row when no row is current, so the history fields read later come from a defined
        ''' row.
        ''' </summary>
        Private m_HelpBillHistory As Common.Helpers.Billing.History

        ''' <summary>
        ''' Report configuration passed in by the caller. It is stored before LoadSectionValuesList
        ''' runs, so overrides can read it through ConfigMainRecord.
        ''' </summary>
        Private m_main As Config.Main

#Region "SECTIONS - CONTENT - NEW"

        ''' <summary>
        ''' Per-section values, built once by the derived class during construction and returned as
        ''' is by SectionValues.
        ''' </summary>
        Private m_lstSectionValues As List(Of ISectionDataValue)
        ''' <summary>
        ''' Values shared by every section. SectionDataValue.GetValue checks this object first, so
        ''' an element set here wins over the same element set in a section.
        ''' </summary>
        Private m_commonValues As ISectionDataValue

#Region " I M P L E M E N T A T I O N "
#Region " A B S T R A C T S "
        ''' <summary>
        ''' Called from the base constructor, before the derived class's own constructor body has
        ''' run. An override can therefore rely only on state this base has already set: the
        ''' history, the configuration, the currency symbol and the common values.
        ''' </summary>
        Protected MustOverride Function LoadSectionValuesList() As List(Of ISectionDataValue)
        ''' <summary>
        ''' Each derived class releases its own resources here, as required by DisposableBase.
        ''' </summary>
        Protected MustOverride Overrides Sub DoDispose()
#End Region ' A B S T R A C T S 
#End Region ' I M P L E M E N T A T I O N 

#End Region ' SECTIONS - CONTENT - NEW

        ''' <summary>
        ''' The order of steps matters. The currency symbol must be set before LoadCommonValues
        ''' creates CurrencyValue objects with it. The current row must exist before history fields
        ''' are read. Common values are loaded before the section list, so section values created in
        ''' LoadSectionValuesList can already reach them through CommonValues.
        ''' </summary>
        Public Sub New(p_billHistory As Common.Helpers.Billing.History, p_main As Config.Main, p_currencySymbol As String)
            Me.CurrencySymbol = p_currencySymbol
            m_HelpBillHistory = p_billHistory
            If Me.HelpBillHistory.CurrentRow Is Nothing Then
                Me.HelpBillHistory.SetCurrentRowToFirstRow(True)
            End If
            m_main = p_main
            m_commonValues = LoadCommonValues()
            m_lstSectionValues = LoadSectionValuesList()
        End Sub


        ''' <summary>
        ''' Symbol handed to every CurrencyValue built for the common values; derived classes can
        ''' read it for their own amounts.
        ''' </summary>
        Protected Property CurrencySymbol As String

        Protected ReadOnly Property HelpBillHistory As Common.Helpers.Billing.History
            Get
                Return m_HelpBillHistory
            End Get
        End Property

        ''' <summary>
        ''' Guid of the bill history helper, exposed for derived classes.
        ''' </summary>
        Protected ReadOnly Property BilledHistoryGuid As Guid
            Get
                Return Me.HelpBillHistory.Guid
            End Get
        End Property

        ''' <summary>
        ''' Same configuration object the caller passed to the constructor.
        ''' </summary>
        Protected ReadOnly Property ConfigMainRecord As Config.Main
            Get
                Return m_main
            End Get
        End Property
#Region "SECTIONS - CONTENT - COMMON DATA - NEW"

        ''' <summary>
        ''' Builds the common values over a single connection. The connection is created with
        ''' ManualOpen and carried in availArgs to the account number loader and to LoadOrgValues.
        ''' The Using block disposes it once the filled SectionDataValue is returned.
        ''' </summary>
        Private Function LoadCommonValues() As ISectionDataValue

#Region "SECTIONS - COMMON DATA - CREATION"

            Dim newData As SectionDataValue = New SectionDataValue(Me)
            Dim dataManager As DAOCore.IDAOManager = DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)

            Using connection As DAOCore.IConnectionManager = dataManager.CreateConnectionManager(ConnectionInitializationBehavior.ManualOpen)
                Dim availArgs As DAODataCommand.ArgsBaseDataCommand = New DAODataCommand.ArgsBaseDataCommand
                availArgs.Connection = connection

#End Region ' SECTIONS - COMMON DATA - CREATION

                ' Charges, payments and adjustments, and balance due come from this balance object
                ' built from the bill history. The previous balance and the mission-funded and
                ' non-mission-funded charge splits are read directly from the history row.
                Dim helpBalance As Common.Helpers.DAOCore.Billing.IBilledHistoryBalanceData = Common.Helpers.DAOCore.Billing.BaseBilledHistoryBalance.NewBalanceData(HelpBillHistory)

                Dim cpLoader As Common.Helpers.DAOCore.Billing.CyclePlanLoader = New Common.Helpers.DAOCore.Billing.CyclePlanLoader
                Dim helperCyclePlan As Common.Helpers.Utility.Billing.BillingCyclePlan
                ' All cycle plans are loaded on the connection; the one referenced by the bill
                ' history is then picked by its GUID to supply the billing period text.
                helperCyclePlan = cpLoader.Load(connection)
                Dim cpRecord As Common.Helpers.Table.Billing.CyclePlan.FieldValueClass = helperCyclePlan.GetBillCyclePlanByGuid(HelpBillHistory.BillingCyclePlanGUID)

                Dim anLoader As Common.Helpers.DAOCore.Billing.AccountNumberLoader = New Common.Helpers.DAOCore.Billing.AccountNumberLoader(availArgs)
                ' The account number is looked up by the history's billing account GUID, using the
                ' connection held in availArgs.
                Dim accountNumber As String = anLoader.LoadAccountNumber(HelpBillHistory.BillingAccountGUID)


                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Account_Number, accountNumber)

                ' Example: a BillingPeriod of P with fiscal year Y gives the text "P, Fiscal Year
                ' Y". The next element holds P alone.
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_Cycle_Period_With_Fiscal_Year, cpRecord.BillingPeriod & ", Fiscal Year " & HelpBillHistory.FiscalYear)
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_Cycle_Period_No_Fiscal_Year, cpRecord.BillingPeriod)
                ' Dates are stored as DateValue, so a section keeps the Date itself while
                ' displaying the short date form.
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_End_Date, New DateValue(HelpBillHistory.BillToDate))


                ' Each month label shifts BillToDate by whole months and prints the full month
                ' name and four-digit year. From a January bill end, -1 gives December and -2
                ' gives November of the previous year. From a November bill end, +2 gives January
                ' of the next year.
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_End_Month_And_Year, FormatDateMonthAndYear(HelpBillHistory.BillToDate))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_End_Month_And_Year_Previous_Month, FormatDateMonthAndYear(HelpBillHistory.BillToDate, -1))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_End_Month_And_Year_2_Months_Previous, FormatDateMonthAndYear(HelpBillHistory.BillToDate, -2))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_End_Month_And_Year_Next_Month, FormatDateMonthAndYear(HelpBillHistory.BillToDate, 1))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_End_Month_And_Year_Next_2_Months, FormatDateMonthAndYear(HelpBillHistory.BillToDate, 2))


                ' Start and end are joined as two short dates with " to " between them and stored
                ' as plain text rather than as a DateValue.
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_Start_And_End_Date, New DateValue(HelpBillHistory.BillFromDate).ToString & " to " & New DateValue(HelpBillHistory.BillToDate).ToString)
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Bill_Start_Date, New DateValue(HelpBillHistory.BillFromDate))

                ' Amounts are wrapped in CurrencyValue, so the decimal and its formatted text
                ' travel together with the account's currency symbol.
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_Charges_By_Account, New CurrencyValue(helpBalance.Charges, CurrencySymbol))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_Payments_And_Adjustments_By_Account, New CurrencyValue(helpBalance.PaymentsAndAdjustments, CurrencySymbol))
                ' GetValueOrDefault turns a missing history amount into 0, here and in every
                ' charge field below.
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Account_Previous_Balance, New CurrencyValue(HelpBillHistory.PreviousBalance.GetValueOrDefault, CurrencySymbol))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Account_Balance_Due, New CurrencyValue(helpBalance.BalanceDue, CurrencySymbol))


                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.TotalChargesNonMissionFunded_OneTime, New CurrencyValue(HelpBillHistory.NonMissionFundedOneTimeCharge.GetValueOrDefault, CurrencySymbol))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.TotalChargesNonMissionFunded_Recurring, New CurrencyValue(HelpBillHistory.NonMissionFundedRecurringCharge.GetValueOrDefault, CurrencySymbol))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.TotalChargesNonMissionFunded_Usage, New CurrencyValue(HelpBillHistory.NonMissionFundedCallCharge.GetValueOrDefault, CurrencySymbol))
                ' Running total of the three non-mission-funded charges. Each += goes through the
                ' Value setter, which reformats the text. Example: one-time 10, recurring 20 and
                ' usage 5 give 35, and a missing amount adds 0.
                Dim totalNonMissionFundedCharges As CurrencyValue = New CurrencyValue(0D, CurrencySymbol)
                totalNonMissionFundedCharges.Value += HelpBillHistory.NonMissionFundedOneTimeCharge.GetValueOrDefault
                totalNonMissionFundedCharges.Value += HelpBillHistory.NonMissionFundedRecurringCharge.GetValueOrDefault
                totalNonMissionFundedCharges.Value += HelpBillHistory.NonMissionFundedCallCharge.GetValueOrDefault


                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.TotalChargesMissionFunded_OneTime, New CurrencyValue(HelpBillHistory.MissionFundedOneTimeCharge.GetValueOrDefault, CurrencySymbol))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.TotalChargesMissionFunded_Recurring, New CurrencyValue(HelpBillHistory.MissionFundedRecurringCharge.GetValueOrDefault, CurrencySymbol))
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.TotalChargesMissionFunded_Usage, New CurrencyValue(HelpBillHistory.MissionFundedCallCharge.GetValueOrDefault, CurrencySymbol))

                ' Stored after its parts. Entries are keyed by element, so the order of the
                ' SetValue calls has no effect on what is read later.
                newData.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.TotalChargesNonMissionFunded, totalNonMissionFundedCharges)

                ' Organization fields are added last, on the same connection carried by availArgs.
                LoadOrgValues(availArgs, newData)

                Return newData
            End Using

        End Function

        ''' <summary>
        ''' Fills OrgValue01 and OrgValue02 from the organizations linked to the bill's billing
        ''' account. With exactly one linked organization, its Field01 and Field02 are read. With
        ''' more than one, both values become "Multiple Organizations", and with none, both become
        ''' "No Organizations".
        ''' </summary>
        Private Sub LoadOrgValues(e As DAODataCommand.ArgsBaseDataCommand, values As SectionDataValue)
            Dim schOrg As Unique.CAIRS.Common.Schema.OrgData = New Unique.CAIRS.Common.Schema.OrgData
            Dim schOrgAssoc As Common.Schema.BillingAccountOrgAssoc = New Common.Schema.BillingAccountOrgAssoc
            Dim args As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
            ' The association query filters on the billing account GUID, and the next two lines
            ' select the account GUID and organization GUID columns.
            args.SearchGroup.Items.Add(New Item(schOrgAssoc.Fn(Common.Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID, False), "=", HelpBillHistory.BillingAccountGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
            args.SelectClauseDefaultList.Add(DAODataCommand.SelectField.CreateMatching(schOrgAssoc.Fn(Common.Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID, False), SQLAggregateFunction.None))
            args.SelectClauseDefaultList.Add(DAODataCommand.SelectField.CreateMatching(schOrgAssoc.Fn(Common.Schema.BillingAccountOrgAssoc.Fields.OrganizationGUID, False), SQLAggregateFunction.None))
            Dim orgByAccountLoader = New Common.Helpers.DAOCore.Organization.ByAccountLoader(e, args)
            Dim tbl As DataTable = orgByAccountLoader.LoadTable
            ' Only the row count of the association table decides which case applies. With a
            ' single row, that row's organization GUID drives a second query.
            If tbl.Rows.Count = 1 Then
                Dim guidOrg As Guid = CType(tbl.Rows(0)(schOrgAssoc.Fn(Common.Schema.BillingAccountOrgAssoc.Fields.OrganizationGUID, False)), Guid)
                Dim cb = e.DAOManager.CreateCommandBuilder
                ' Only the column and table names go into the raw text. The organization GUID is
                ' added through AddSQLExpression with its DbType.
                cb.AddRawSQLText(String.Format("select {0}, {1} from {2} where ", schOrg.Fn(Common.Schema.OrgData.Fields.Field01, False), schOrg.Fn(Common.Schema.OrgData.Fields.Field02, False), schOrg.TableName))
                cb.AddSQLExpression(schOrg.Fn(Common.Schema.OrgData.Fields.Object_GUID, False), "=", guidOrg, DbType.Guid)
                Dim tblOrgDetail = New DataTable
                Using cmd As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
                    ' The command runs on the connection passed in e, so it shares the connection
                    ' used by the other loaders in LoadCommonValues.
                    e.Connection.LinkToCommand(cmd)
                    tblOrgDetail.Load(cmd.ExecuteReader())
                End Using
                ' Field01 and Field02 of the first returned row are stored as read from the table,
                ' without formatting.
                Dim orow As DataRow = tblOrgDetail.Rows(0)
                values.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.OrgValue01, orow(schOrg.Fn(Common.Schema.OrgData.Fields.Field01, False)))
                values.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.OrgValue02, orow(schOrg.Fn(Common.Schema.OrgData.Fields.Field02, False)))
            ElseIf tbl.Rows.Count > 1 Then
                values.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.OrgValue01, "Multiple Organizations")
                values.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.OrgValue02, "Multiple Organizations")
            Else
                values.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.OrgValue01, "No Organizations")
                values.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.OrgValue02, "No Organizations")
            End If
        End Sub
        ''' <summary>
        ''' The callers here pass whole offsets from -2 to 2. The result is the shifted date as full
        ''' month name plus four-digit year.
        ''' </summary>
        Private Function FormatDateMonthAndYear(myDate As Date, Optional addMonths As Double = 0) As String
            Return Format(DateAdd(DateInterval.Month, addMonths, myDate), "MMMM yyyy")
        End Function

#End Region ' SECTIONS - CONTENT - COMMON DATA - NEW

        ''' <summary>
        ''' The list built by LoadSectionValuesList in the constructor; the same instance is
        ''' returned on every call.
        ''' </summary>
        Public ReadOnly Property SectionValues As List(Of ISectionDataValue) Implements IBillReportHelper.SectionValues
            Get
                Return m_lstSectionValues
            End Get
        End Property

        ''' <summary>
        ''' The SectionDataValue built by LoadCommonValues in the constructor; sections consult it
        ''' before their own values.
        ''' </summary>
        Public ReadOnly Property CommonValues As ISectionDataValue Implements IBillReportHelper.CommonValues
            Get
                Return m_commonValues
            End Get
        End Property

        ''' <summary>
        ''' Same helper object that HelpBillHistory returns to derived classes.
        ''' </summary>
        Public ReadOnly Property BillHistory As Common.Helpers.Billing.History Implements IBillReportHelper.BillHistory
            Get
                Return m_HelpBillHistory
            End Get

        End Property

        ''' <summary>
        ''' Overridable, unlike most of the Add methods. By default it hands the section to the
        ''' builder that SectionBuilderCallDetailsByType returns for the charge type.
        ''' </summary>
        Public Overridable Sub AddCallDetailByTypeSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption) Implements IBillReportHelper.AddCallDetailByTypeSection
            SectionBuilderCallDetailsByType(p_chargeType).BuildReportSection(args, myElement)
        End Sub

        ''' <summary>
        ''' Default property: Me(p_chargeType) in AddCallDetailSection resolves to this builder.
        ''' Derived classes return the builder to use for each charge type.
        ''' </summary>
        Default Protected MustOverride ReadOnly Property SectionBuilderCallDetails(p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder

        ''' <summary>
        ''' Builder used by AddCallDetailByTypeSection for the given charge type.
        ''' </summary>
        Protected MustOverride ReadOnly Property SectionBuilderCallDetailsByType(p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder

        ''' <summary>
        ''' Overridable. By default it uses the default property, so the builder comes from
        ''' SectionBuilderCallDetails for the charge type.
        ''' </summary>
        Public Overridable Sub AddCallDetailSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption) Implements Builder.IBillReportHelper.AddCallDetailSection
            Me(p_chargeType).BuildReportSection(args, myElement)
        End Sub

        ''' <summary>
        ''' Builder used by AddCallSummaryByTypeSection for the given charge type.
        ''' </summary>
        Protected MustOverride ReadOnly Property SectionBuilderCallSummaryByType(p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder

        ''' <summary>
        ''' Passes the caller's args and body element unchanged to the one-time charge builder for
        ''' the charge type.
        ''' </summary>
        Public Sub AddOneTimeChargeSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption) Implements Builder.IBillReportHelper.AddOneTimeChargeSection
            SectionBuilderOneTimeCharges(p_chargeType).BuildReportSection(args, myElement)
        End Sub

        ''' <summary>
        ''' Builder used by AddOneTimeChargeSection for the given charge type.
        ''' </summary>
        Protected MustOverride ReadOnly Property SectionBuilderOneTimeCharges(p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder

        ''' <summary>
        ''' Passes the caller's args and body element unchanged to the recurring charge builder for
        ''' the charge type.
        ''' </summary>
        Public Sub AddRecurringChargeSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption) Implements Builder.IBillReportHelper.AddRecurringChargeSection
            SectionBuilderRecurringCharges(p_chargeType).BuildReportSection(args, myElement)
        End Sub

        ''' <summary>
        ''' Builder used by AddRecurringChargeSection for the given charge type.
        ''' </summary>
        Protected MustOverride ReadOnly Property SectionBuilderRecurringCharges(p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder

        Public Sub AddCallSummaryByTypeSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption) Implements Builder.IBillReportHelper.AddCallSummaryByTypeSection
            SectionBuilderCallSummaryByType(p_chargeType).BuildReportSection(args, myElement)
        End Sub

        Public Sub AddRecurringChargeSummaryByItemSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption) Implements Builder.IBillReportHelper.AddRecurringChargeSummaryByItemSection
            SectionBuilderRecurringSummaryByItemCharges(p_chargeType).BuildReportSection(args, myElement)
        End Sub

        ''' <summary>
        ''' Builder used by AddRecurringChargeSummaryByItemSection for the given charge type.
        ''' </summary>
        Protected MustOverride ReadOnly Property SectionBuilderRecurringSummaryByItemCharges(p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder

        Public Sub AddOneTimeChargeSummaryByItemSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption) Implements Builder.IBillReportHelper.AddOneTimeChargeSummaryByItemSection
            SectionBuilderOneTimeSummaryByItemCharges(p_chargeType).BuildReportSection(args, myElement)
        End Sub

        ''' <summary>
        ''' Builder used by AddOneTimeChargeSummaryByItemSection for the given charge type.
        ''' </summary>
        Protected MustOverride ReadOnly Property SectionBuilderOneTimeSummaryByItemCharges(p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder

        ''' <summary>
        ''' Pairs a raw value with the text shown for it, so section data keeps both the value and
        ''' its display form.
        ''' </summary>
        Public Interface IFormattedValue

            ReadOnly Property UnderlyingValue As Object

            ReadOnly Property FormattedValue As String

        End Interface

        ''' <summary>
        ''' Decimal amount whose formatted text is recomputed whenever the amount changes, so
        ''' FormattedValue and ToString always match Value.
        ''' </summary>
        Friend Class CurrencyValue
            Implements IFormattedValue

#Region "SECTIONS - CURRENCY VALUE - NEW"

            Private m_value As Decimal
            Private m_text As String

            ''' <summary>
            ''' The symbol is stored before FormatValue runs, because the format string is chosen
            ''' from that symbol.
            ''' </summary>
            Public Sub New(p_value As Decimal, p_currencySymbol As String)
                m_value = p_value
                Me.CurrencySymbol = p_currencySymbol
                m_text = FormatValue()
            End Sub

            Private Function FormatValue() As String
                Return Format(Me.m_value, UCConstants.Currency.decimalDigitOpt(Me.CurrencySymbol, False))
            End Function

            Public Property Value As Decimal
                Get
                    Return m_value
                End Get

                Set(value As Decimal)
                    ' Reformatting on every set keeps m_text in step with m_value. The running
                    ' total in LoadCommonValues relies on this.
                    m_value = value
                    m_text = FormatValue()
                End Set
            End Property

            Public ReadOnly Property FormattedValue As String Implements IFormattedValue.FormattedValue
                Get
                    Return m_text
                End Get
            End Property
            Public Overrides Function ToString() As String
                Return m_text
            End Function

            ''' <summary>
            ''' Returns the Decimal boxed as Object, not the formatted text.
            ''' </summary>
            Public ReadOnly Property UnderlyingValue As Object Implements IFormattedValue.UnderlyingValue
                Get
                    Return m_value
                End Get
            End Property
#End Region ' SECTIONS - CURRENCY VALUE - NEW

            ''' <summary>
            ''' Private and set only in the constructor, so an instance's format never changes after
            ''' creation.
            ''' </summary>
            Private Property CurrencySymbol As String

        End Class

        ''' <summary>
        ''' Immutable Date whose text is fixed at construction in the system's regional short date
        ''' format.
        ''' </summary>
        Friend Class DateValue
            Implements IFormattedValue

#Region "SECTIONS - DATE VALUE - NEW"

            Private m_value As Date
            Private m_text As String

            Public Sub New(p_value As Date)
                m_value = p_value
                m_text = FormatDateTime(p_value, DateFormat.ShortDate)
            End Sub


            Public ReadOnly Property Value As Date
                Get
                    Return m_value
                End Get
            End Property

            Public ReadOnly Property FormattedValue As String Implements IFormattedValue.FormattedValue
                Get
                    Return m_text
                End Get
            End Property
            Public Overrides Function ToString() As String
                Return m_text
            End Function

            Public ReadOnly Property UnderlyingValue As Object Implements IFormattedValue.UnderlyingValue
                Get
                    Return m_value
                End Get
            End Property
#End Region ' SECTIONS - DATE VALUE - NEW

        End Class

        ''' <summary>
        ''' Wraps a billed assignment item type with a readable label fixed at construction.
        ''' </summary>
        Friend Class AssignmentTypeValue
            Implements IFormattedValue

#Region "SECTIONS - ASSNTYPE VALUE - NEW"

            Private m_value As DTO.Table.BilledAssignment.ItemType
            Private m_text As String

            ''' <summary>
            ''' Returns rawData itself when it already is an AssignmentTypeValue. Anything else,
            ''' including Nothing or a bare ItemType value, yields a new value of type Undefined.
            ''' </summary>
            Public Shared Function ResolveValue(rawData As Object) As AssignmentTypeValue
                Dim returnValue As AssignmentTypeValue = TryCast(rawData, AssignmentTypeValue)
                If returnValue Is Nothing Then
                    returnValue = New AssignmentTypeValue(DTO.Table.BilledAssignment.ItemType.Undefined)
                End If
                Return returnValue
            End Function

            Public Sub New(p_value As DTO.Table.BilledAssignment.ItemType)
                m_value = p_value
                m_text = FormatAssnType()
            End Sub

            Private Function FormatAssnType() As String


                ' Listed types get fixed labels. Any other type, such as Undefined, falls through
                ' to the enum member's own name.
                Select Case m_value
                    Case DTO.Table.BilledAssignment.ItemType.Number
                        Return "Directory"
                    Case DTO.Table.BilledAssignment.ItemType.Old_DirectoryLine
                        Return "Directory Line"
                    Case DTO.Table.BilledAssignment.ItemType.Billing_Account
                        Return "Account"
                    Case DTO.Table.BilledAssignment.ItemType.Old_Cell_Phone
                        Return "Cell Phone"
                    Case DTO.Table.BilledAssignment.ItemType.General_Task
                        Return "General Task"
                    Case DTO.Table.BilledAssignment.ItemType.Circuit_Segment
                        Return "Circuit Segment"
                    Case DTO.Table.BilledAssignment.ItemType.Old_SetButton
                        Return "Set Button"
                    Case DTO.Table.BilledAssignment.ItemType.Order_or_Trouble
                        Return "Work Order / Trouble"
                    Case Else
                        Return m_value.ToString
                End Select
            End Function

            Public ReadOnly Property Value As DTO.Table.BilledAssignment.ItemType
                Get
                    Return m_value
                End Get
            End Property
            Public ReadOnly Property FormattedValue As String Implements IFormattedValue.FormattedValue
                Get
                    Return m_text
                End Get
            End Property
            Public ReadOnly Property UnderlyingValue As Object Implements IFormattedValue.UnderlyingValue
                Get
                    Return m_value
                End Get
            End Property

            ''' <summary>
            ''' Returns the label, the same text as FormattedValue.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return FormattedValue
            End Function
#End Region ' SECTIONS - ASSNTYPE VALUE - NEW

        End Class

#End Region ' SECTIONS - SECTIONHELPER - NEW
    End Class

#Region "SECTIONS - SEARCH MANAGER - BASE"

    ''' <summary>
    ''' Adds call-type conditions to a call record query for one billing account and one charge
    ''' option. The excluded and reimbursable call type lists are loaded once in the constructor and
    ''' reused on every AddCallTypeSearch call.
    ''' </summary>
    Friend Class CallRecordSearchManager
        Inherits Unique.Utilities.BaseClass.DisposableBase



        ''' <summary>
        ''' Schema that supplies the call record field names used in the conditions.
        ''' </summary>
        Private m_schCalls As Common.Schema.CallRecord

#Region " P R O P E R T I E S "

        Private ReadOnly Property Sch As Common.Schema.CallRecord
            Get
                Return m_schCalls
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Owned by this instance: it holds the loaded type lists and is disposed in DoDispose.
        ''' </summary>
        Private m_cmdCombinedAccountCallTypesForAccountLoader As Common.Helpers.DAOCore.Billing.CombinedAccountCallTypesLoader

        Private m_chargeType As ChargeTypeIncludeOption

        ''' <summary>
        ''' The parameter named m_helpBillHistory is read only for its billing account GUID. The
        ''' lists for that account are loaded here, before any search is built.
        ''' </summary>
        Public Sub New(e As DAODataCommand.ArgsBaseDataCommand, p_schCalls As Common.Schema.CallRecord, p_chargeType As ChargeTypeIncludeOption, m_helpBillHistory As Common.Helpers.Billing.History)
            m_schCalls = p_schCalls
            m_chargeType = p_chargeType
            m_cmdCombinedAccountCallTypesForAccountLoader = New Common.Helpers.DAOCore.Billing.CombinedAccountCallTypesLoader(e)
            m_cmdCombinedAccountCallTypesForAccountLoader.LoadExcludedTypeLists(m_helpBillHistory.BillingAccountGUID)
        End Sub

        Public Sub AddCallTypeSearch(sqlBuilder As ICommandBuilder)
            ' Every group below is prefixed with AddAndClause, so it joins whatever conditions the
            ' caller already placed in the builder. Excluded types are removed for every charge
            ' option: with excluded types A and B, the builder gains AND field <> A AND field <>
            ' B.
            Dim callTypeFieldName As String = Sch.Fn(Common.Schema.CallRecord.Fields.CallTypeRecord_Object_GUID, False)

            'code to exclude calls not to be shown in the report.
            For Each whichExcludedCallType As String In m_cmdCombinedAccountCallTypesForAccountLoader.LstExcludedCallTypes
                sqlBuilder.AddAndClause()
                sqlBuilder.AddSQLExpression(callTypeFieldName, "<>", whichExcludedCallType, DbType.String)
            Next

            ' All_Charges needs nothing beyond the exclusions.
            If m_chargeType = ChargeTypeIncludeOption.All_Charges Then Return

            If m_chargeType = ChargeTypeIncludeOption.Reimbursable_Only Then

                ' With no reimbursable types there is nothing to place in an OR group, so a single
                ' condition on CallRecordSubData_Object_GUID is added instead.
                If m_cmdCombinedAccountCallTypesForAccountLoader.LstReimbursableCallTypes.Count = 0 Then
                    sqlBuilder.AddAndClause()
                    sqlBuilder.AddSQLExpression(Sch.Fn(Common.Schema.CallRecord.Fields.CallRecordSubData_Object_GUID, False), "=", Guid.Empty, DbType.Guid)

                Else
                    ' Otherwise the reimbursable types form one parenthesized OR group: types X
                    ' and Y give AND (field = X OR field = Y).
                    sqlBuilder.AddAndClause()
                    sqlBuilder.AddRawSQLText("(")
                    ' Starting with Keyword.None keeps an OR from preceding the first expression;
                    ' every later expression is prefixed with OR.
                    Dim key As Keyword = Keyword.None
                    For Each whichExcludedCallType As String In m_cmdCombinedAccountCallTypesForAccountLoader.LstReimbursableCallTypes
                        sqlBuilder.AddSearchClauseKeyword(key)
                        sqlBuilder.AddSQLExpression(callTypeFieldName, "=", whichExcludedCallType, DbType.String)
                        key = Keyword.OrKeyword
                    Next

                    sqlBuilder.AddRawSQLText(")")
                End If
            ElseIf m_chargeType = ChargeTypeIncludeOption.NonReimbursable_Only Then
                ' For non-reimbursable charges, each reimbursable type is excluded on its own.
                ' With an empty list, nothing is added beyond the exclusions.
                For Each whichExcludedCallType As String In m_cmdCombinedAccountCallTypesForAccountLoader.LstReimbursableCallTypes
                    sqlBuilder.AddAndClause()
                    sqlBuilder.AddSQLExpression(callTypeFieldName, "<>", whichExcludedCallType, DbType.String)
                Next

            Else
                ' Any other charge option throws, naming the option.
                Throw New Unique.CoreBase.Exceptions.EnumNotImplementedException(m_chargeType.ToString)
            End If
        End Sub

        ''' <summary>
        ''' Releases the loader; clearing the field leaves no reference to the disposed object.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            ObjectHelper.DisposeExistingObject(m_cmdCombinedAccountCallTypesForAccountLoader)
            m_cmdCombinedAccountCallTypesForAccountLoader = Nothing
        End Sub
    End Class

#End Region ' SECTIONS - SEARCH MANAGER - BASE

End Namespace
