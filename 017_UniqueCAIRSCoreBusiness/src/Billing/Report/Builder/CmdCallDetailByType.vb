' Builds the SQL commands and report grids for the call sections of a billing report, each reading
' call records tied to one bill history. Each command class composes its query in ConfigureBuilder
' from overridable steps: select, from, bill-history filter, extra search fields, then group and
' order. The select step also fills m_lstColumns, which has to stay in step with the selected
' fields. The summary classes group calls by call type into counts and totals, while the detail
' classes list individual calls. The by-type detail classes first run a separate grouped query,
' then build one detail grid per call type, setting positional parameters before each read and
' closing each grid with a custom total row taken from the grouped row.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Billing
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config
Imports Unique.CAIRS.UI.Root.Export.Builder
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Infragistics.Documents.Report


Namespace Billing.Report.Builder

    ''' <summary>
    ''' Summary of calls per call type: one row per type with the call count, total duration and
    ''' total taxed cost, limited to the bill history given at construction.
    ''' </summary>
    Friend Class BaseCmdCallSummaryByType
        Inherits BaseSharedReportBuilderCommand


#Region " Private Member Variables "

        ''' <summary>
        ''' Adds the call type filters to the query; it is created in InitOtherVariables and
        ''' released in DoDispose.
        ''' </summary>
        Private m_CallRecordSearchManager As CallRecordSearchManager

#End Region

#Region "Protected Member Variables "

        ''' <summary>
        ''' Schema object that supplies the table name and the qualified field names used in every
        ''' clause; subclasses use it to add their own filters.
        ''' </summary>
        Protected Sch As CallRecord

#End Region


#Region " Public Methods "

        Public Sub New(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

#End Region

#Region " Protected Methods "

        Protected Overrides Sub InitOtherVariables(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                                                   ByVal p_currencySymbol As String)
            MyBase.InitOtherVariables(p_helpBillHistory, p_chargeType, p_currencySymbol)
            ' Sch is assigned before the search manager is built because the manager is handed
            ' this same schema instance, and ConfigureBuilder later reads both, so this method
            ' must run before any query is composed.
            Sch = New CallRecord()
            m_CallRecordSearchManager = New CallRecordSearchManager(BaseDataCommandArgs, Sch, m_chargeType, m_helpBillHistory)
        End Sub

        ''' <summary>
        ''' Fixed clause order: the grouped select, FROM, the bill-history filter, extra filters,
        ''' GROUP BY on call type, then ORDER BY. GROUP BY has to follow every WHERE piece, so
        ''' subclasses may change only the overridable steps and not the order.
        ''' </summary>
        Protected NotOverridable Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            ConfigureBuilder_AddSelect(sqlBuilder)
            ConfigureBuilder_AddFromTable(sqlBuilder)
            ConfigureBuilder_AddDefaultWhereClause(sqlBuilder)
            ConfigureBuilder_AddOtherSearchFields(sqlBuilder)
            sqlBuilder.AddGroupByClause()
            sqlBuilder.AddRawSQLText(Sch.Fn(CallRecord.Fields.CallType))
            ConfigureBuilder_AddOrderByClause(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddSelect(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            ConfigureBuilder_AddSelectFields(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddFromTable(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
        End Sub

        Protected Overridable Sub ConfigureBuilder_AddDefaultWhereClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddWhereClause()
            ' The bill-history Guid is sent as a typed Guid parameter and is the first parameter
            ' added, so filters added after it start at index 1.
            sqlBuilder.AddSQLExpression(Sch.Fn(CallRecord.Fields.BillingHistGuid), "=", m_helpBillHistory.Guid, System.Data.DbType.Guid)
        End Sub

        Protected Overridable Sub ConfigureBuilder_AddOtherSearchFields(sqlBuilder As ICommandBuilder)
            ' Overridable so a subclass can put its own conditions ahead of, or instead of, the
            ' manager's call type search.
            m_CallRecordSearchManager.AddCallTypeSearch(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddOrderByClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddOrderByFromSortList(OrderByFieldList())
        End Sub

        ''' <summary>
        ''' The default sort is on call type, the grouped column; because this query is grouped, an
        ''' override may only sort on grouped or aggregated fields.
        ''' </summary>
        Protected Overridable Function OrderByFieldList() As List(Of SortItem)
            Dim lst = New List(Of SortItem)()
            lst.Add(New SortItem(Sch.Fn(CallRecord.Fields.CallType)))
            Return lst
        End Function

#End Region

#Region " Private methods "

        ''' <summary>
        ''' The grid columns and the SELECT list name the same four fields in the same order (type,
        ''' count, duration sum, cost sum), so a change to one list needs the same change to the
        ''' other.
        ''' </summary>
        Private Sub ConfigureBuilder_AddSelectFields(sqlBuilder As ICommandBuilder)
            m_lstColumns = New List(Of IGridColumnManager)()
            m_lstColumns.Add(New GridColumnManager(Sch.Fn(CallRecord.Fields.CallType)))
            ' The RecordId column holds the COUNT result, which is why its caption reads Total
            ' Calls instead of an identifier.
            m_lstColumns.Add(New GridColumnManager(Sch.Fn(CallRecord.Fields.RecordId)) With {.HeadingCaption = "Total Calls", .Alignment = Infragistics.Documents.Report.Alignment.Right})
            m_lstColumns.Add(New DurationGridColumnMapper(Sch.Fn(CallRecord.Fields.CallDuration)) With {.HeadingCaption = "Total Minutes", .Alignment = Infragistics.Documents.Report.Alignment.Right})
            m_lstColumns.Add(New CurrencyGridColumnManager(Sch.Fn(CallRecord.Fields.CallCostWithTax), CurrencySymbol) With {.HeadingCaption = "Total Cost", .Alignment = Infragistics.Documents.Report.Alignment.Right})

            sqlBuilder.AddRawSQLText(Sch.Fn(CallRecord.Fields.CallType))
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddAggregateField(Sch.Fn(CallRecord.Fields.RecordId), SQLAggregateFunction.Count)
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddAggregateField(Sch.Fn(CallRecord.Fields.CallDuration), SQLAggregateFunction.Sum)
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddAggregateField(Sch.Fn(CallRecord.Fields.CallCostWithTax), SQLAggregateFunction.Sum)
        End Sub

        #End Region

        Protected Overrides Sub DoDispose()
            MyBase.DoDispose()
            ObjectHelper.DisposeExistingObject(m_CallRecordSearchManager)
            m_CallRecordSearchManager = Nothing
        End Sub


        ''' <summary>
        ''' Shows a duration held as a whole number of seconds as a time string.
        ''' </summary>
        Private Class DurationGridColumnMapper
            Inherits GridColumnManager

            Public Sub New(p_fieldName As String)
                MyBase.New(p_fieldName)
            End Sub

            Public Overrides Function FormatValue(value As Object, Optional allow4Digits As Boolean = False) As Object
                ' The value becomes an integer seconds count, with 0 as the fallback, and is
                ' wrapped as TimeSpan(0 hours, 0 minutes, num seconds); for example, 3725 becomes
                ' 1 hour 2 minutes 5 seconds before formatting. allow4Digits is not used here.
                Dim num = ConvHelper.TryInteger(value, 0)
                Return DateTimeManip.TimeSpanToString(New TimeSpan(0, 0, num), True, False, True)
            End Function
        End Class
    End Class


    ''' <summary>
    ''' Lists the individual calls of the bill history, one row per call, and also acts as a report
    ''' section builder that runs its query and renders the rows as a grid.
    ''' </summary>
    Friend Class BaseCmdCallDetails
        Inherits BaseSharedReportBuilderCommand
        Implements ISectionBuilder

#Region " Private Member Variables "

        Private m_CallRecordSearchManager As CallRecordSearchManager

#End Region

#Region "Protected Member Variables "

        Protected Sch As CallRecord

#End Region

#Region " Public Methods "

        Public Sub New(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

#End Region

#Region " Protected Methods "

        Protected Overrides Sub InitOtherVariables(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                                                   ByVal p_currencySymbol As String)
            MyBase.InitOtherVariables(p_helpBillHistory, p_chargeType, p_currencySymbol)
            Sch = New CallRecord()
            m_CallRecordSearchManager = New CallRecordSearchManager(BaseDataCommandArgs, Sch, m_chargeType, m_helpBillHistory)
        End Sub

        ''' <summary>
        ''' Same clause order as the summary but without GROUP BY; subclasses extend the WHERE
        ''' clause through the two overridable steps.
        ''' </summary>
        Protected NotOverridable Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            ConfigureBuilder_AddSelect(sqlBuilder)
            ConfigureBuilder_AddFromTable(sqlBuilder)
            ConfigureBuilder_AddDefaultWhereClause(sqlBuilder)
            ConfigureBuilder_AddOtherSearchFields(sqlBuilder)
            ConfigureBuilder_AddOrderByClause(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddSelect(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            ConfigureBuilder_AddSelectFields(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddFromTable(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
        End Sub

        Protected Overridable Sub ConfigureBuilder_AddDefaultWhereClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(CallRecord.Fields.BillingHistGuid), "=", m_helpBillHistory.Guid, System.Data.DbType.Guid)
        End Sub

        Protected Overridable Sub ConfigureBuilder_AddOtherSearchFields(sqlBuilder As ICommandBuilder)
            m_CallRecordSearchManager.AddCallTypeSearch(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddOrderByClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddOrderByFromSortList(OrderByFieldList())
        End Sub

        ''' <summary>
        ''' The default sort is by start time, then calling number, so calls print in time order.
        ''' </summary>
        Protected Overridable Function OrderByFieldList() As List(Of SortItem)
            Dim lst = New List(Of SortItem)()
            lst.Add(New SortItem(Sch.Fn(CallRecord.Fields.StartDate)))
            lst.Add(New SortItem(Sch.Fn(CallRecord.Fields.CallingNumberCBC)))
            Return lst
        End Function

#End Region

#Region " Private methods "

        ''' <summary>
        ''' Date and Time both read StartDate, so the loop below writes each distinct field once:
        ''' the seven columns give six selected fields (StartDate, CallType, CallingNumberCBC,
        ''' CalledNumberCBC, CallDurationFormatted, CallCostWithTax). A comma goes before every
        ''' field except the first, which is what the lstFound.Count check detects.
        ''' </summary>
        Private Sub ConfigureBuilder_AddSelectFields(sqlBuilder As ICommandBuilder)
            m_lstColumns = New List(Of IGridColumnManager)()
            m_lstColumns.Add(New DateGridColumnManager(Sch.Fn(CallRecord.Fields.StartDate)) With {.HeadingCaption = "Date"})
            m_lstColumns.Add(New TimeGridColumnManager(Sch.Fn(CallRecord.Fields.StartDate)) With {.HeadingCaption = "Time"})
            m_lstColumns.Add(New GridColumnManager(Sch.Fn(CallRecord.Fields.CallType)))
            m_lstColumns.Add(New GridColumnManager(Sch.Fn(CallRecord.Fields.CallingNumberCBC)) With {.HeadingCaption = "Calling Number", .Alignment = Infragistics.Documents.Report.Alignment.Right})
            m_lstColumns.Add(New GridColumnManager(Sch.Fn(CallRecord.Fields.CalledNumberCBC)) _
                                 With {.Alignment = Infragistics.Documents.Report.Alignment.Right})
            m_lstColumns.Add(New GridColumnManager(Sch.Fn(CallRecord.Fields.CallDurationFormatted)) With {.HeadingCaption = "Duration", .Alignment = Infragistics.Documents.Report.Alignment.Right})
            m_lstColumns.Add(New CurrencyGridColumnManager(Sch.Fn(CallRecord.Fields.CallCostWithTax), CurrencySymbol))

            Dim lstFound As New List(Of String)
            For Each colManager In m_lstColumns
                If lstFound.Contains(colManager.FieldName) Then
                    Continue For
                End If
                If lstFound.Count > 0 Then
                    sqlBuilder.AddCommaToSQLText()
                End If
                lstFound.Add(colManager.FieldName)
                sqlBuilder.AddRawSQLText(colManager.FieldName)
            Next
        End Sub

#End Region

        ''' <summary>
        ''' Runs the detail query for this section's value, then hands the open reader, with the
        ''' columns, band and text style, to a GridBuilder. The Using block closes the reader on
        ''' exit, so the grid must be fully built inside BuildReportSection_BuildGrid.
        ''' </summary>
        Public Overridable Sub BuildReportSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass) Implements ISectionBuilder.BuildReportSection
            Using reader = ExecuteReader(args.SectionValue)
                Dim builder = New GridBuilder()
                builder.LstColumns = GetReportColumns(reader)
                builder.MasterBand = args.Band
                builder.Reader = reader
                builder.TextStyle = args.GetTextStyle(myElement)

                BuildReportSection_BuildGrid(builder, args, myElement)
            End Using
        End Sub

        ''' <summary>
        ''' Overridable so a subclass can set more builder options around the grid build, as the
        ''' by-type class does with header text and a total row.
        ''' </summary>
        Protected Overridable Sub BuildReportSection_BuildGrid(builder As GridBuilder, args As ArgsReportSection,
                                                               myElement As BillingReportBody.BodyFieldValueClass)
            builder.Allow4Digits = True
            builder.BuildGrid(args.BilledHistoryGuid = Guid.Empty)
        End Sub

        ''' <summary>
        ''' Base disposal runs first; then the search manager is disposed and the field is cleared
        ''' so it is not used again.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            MyBase.DoDispose()
            ObjectHelper.DisposeExistingObject(m_CallRecordSearchManager)
            m_CallRecordSearchManager = Nothing
        End Sub

    End Class


    ''' <summary>
    ''' Splits the call details into one grid per call type. A separate grouped command lists the
    ''' types with their duration and cost totals; for each row, the type becomes the current group
    ''' value and the inherited detail command runs with it bound to its CallType parameter.
    ''' </summary>
    Friend Class BaseCmdCallDetailsByType
        Inherits BaseCmdCallDetails

#Region " Private member variables "

        ''' <summary>
        ''' Grouped command built once in the constructor; subclasses may set its parameters before
        ''' FillGroupByTable runs it.
        ''' </summary>
        Protected m_cmdByType As DbCommand
        ''' <summary>
        ''' Call type of the grid being built; subclasses' ExecuteReader copies it into the CallType
        ''' parameter.
        ''' </summary>
        Private m_CurrentGroupByValue As [String]
        ''' <summary>
        ''' Grouped row for the current type, which supplies the totals in the custom total row; it
        ''' is an empty new row during the blank-type pass.
        ''' </summary>
        Private m_CurrentGroupByDataRow As DataRow

#End Region

#Region " Public Methods "

        Public Sub New(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(p_helpBillHistory, p_chargeType, p_currencySymbol)
            ' CreateCmdByType reads Sch, so it runs only after the base constructor has finished
            ' and Sch has been assigned.
            m_cmdByType = CreateCmdByType()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
            m_cmdByType = CreateCmdByType()
        End Sub

#End Region

#Region " Private Create methods "

        Private Function CreateCmdByType() As DbCommand
            Dim sqlBuilder = CreateBuilder()
            CreateCmdByType_ConfigureBuilder(sqlBuilder)
            Return sqlBuilder.BuildDbCommand(True)
        End Function

        Protected ReadOnly Property FnGroupByField() As [String]
            Get
                Return Sch.Fn(CallRecord.Fields.CallType)
            End Get
        End Property

        ''' <summary>
        ''' Grouped query: SELECT type, SUM(duration), SUM(cost) with the shared filters, GROUP BY
        ''' type, ORDER BY type. It calls MyBase.ConfigureBuilder_AddDefaultWhereClause directly to
        ''' skip this class's override, which would add the CallType placeholder and narrow the list
        ''' to one type. The other-search step stays virtual, so a subclass's extra filter lands
        ''' here too.
        ''' </summary>
        Private Sub CreateCmdByType_ConfigureBuilder(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(FnGroupByField)
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddAggregateField(Sch.Fn(CallRecord.Fields.CallDuration), SQLAggregateFunction.Sum)
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddAggregateField(Sch.Fn(CallRecord.Fields.CallCostWithTax), SQLAggregateFunction.Sum)

            ConfigureBuilder_AddFromTable(sqlBuilder)
            MyBase.ConfigureBuilder_AddDefaultWhereClause(sqlBuilder)
            ConfigureBuilder_AddOtherSearchFields(sqlBuilder)
            sqlBuilder.AddGroupByClause()
            sqlBuilder.AddRawSQLText(FnGroupByField)

            sqlBuilder.AddOrderByClause()
            sqlBuilder.AddRawSQLText(FnGroupByField)
        End Sub

#End Region

#Region " Protected overrides "

        ''' <summary>
        ''' Appends AND CallType = placeholder to the detail command. It is the second parameter
        ''' added (index 1, after the bill-history Guid), and its empty value is replaced with
        ''' CurrentGroupByValue before every read.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder_AddDefaultWhereClause(sqlBuilder As ICommandBuilder)
            MyBase.ConfigureBuilder_AddDefaultWhereClause(sqlBuilder)
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(FnGroupByField, "=", [String].Empty, System.Data.DbType.[String])
        End Sub

        ''' <summary>
        ''' Runs the grouped command into a table; overridable so a subclass can set parameters on
        ''' m_cmdByType first.
        ''' </summary>
        Protected Overridable Function FillGroupByTable(args As ArgsReportSection) As DataTable
            Return DAOManager.FillManager.FillDataTable(m_cmdByType, Sch.TableName, False, False)
        End Function

        Protected ReadOnly Property CurrentGroupByValue() As [String]
            Get
                Return m_CurrentGroupByValue
            End Get
        End Property

        Private ReadOnly Property CurrentGroupByDataRow() As DataRow
            Get
                Return m_CurrentGroupByDataRow
            End Get
        End Property

        ''' <summary>
        ''' Builds one detail grid per grouped row, in call type order. The current type and row are
        ''' set before each base call because the reader and grid steps read them.
        ''' </summary>
        Public Overrides Sub BuildReportSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass)
            Dim dtGroupByType = FillGroupByTable(args)
            For Each groupByRow As DataRow In dtGroupByType.Rows
                m_CurrentGroupByDataRow = groupByRow
                ' Column 0 is the call type, the first field of the grouped SELECT.
                m_CurrentGroupByValue = groupByRow(0).ToString()
                MyBase.BuildReportSection(args, myElement)
            Next

            ' When there is no billed history Guid, one more grid follows the per-type grids. It
            ' uses a single space as the type value and a fresh row from the grouped table, with
            ' no values set, as its totals source.
            If args.BilledHistoryGuid = Guid.Empty Then
                m_CurrentGroupByValue = Space(1)
                'because it's not by Guid (call type) = '' will not work to get no blank type since (call type) = '' is used for these calls.  Therefore the accounts/extensions have no call type for these so 
                'we will always get a record
                m_CurrentGroupByDataRow = dtGroupByType.NewRow()
                MyBase.BuildReportSection(args, myElement)
            End If
        End Sub

        Protected Overrides Sub BuildReportSection_BuildGrid(builder As GridBuilder, args As ArgsReportSection,
                                                             myElement As BillingReportBody.BodyFieldValueClass)
            ' Trim removes the padding in the blank pass: a type "Local" gives "Local Calls",
            ' while the single space gives "  Calls", which trims to "Calls".
            builder.AdditionalHeaderText = Trim(CurrentGroupByValue & " Calls")
            MyBase.BuildReportSection_BuildGrid(builder, args, myElement)

            'Also need custom total row
            Dim dictReplacementHeading = New Dictionary(Of IGridColumnManager, [String])()
            ' Maps each column to the text shown in the total row: the duration column gets the
            ' summed seconds and the cost column gets the summed cost, both from the grouped row.
            For Each gridColMan In builder.LstColumns
                Select Case gridColMan.FieldName
                    Case Sch.Fn(CallRecord.Fields.CallDurationFormatted)
                        ' Reads the summed seconds by field name, so the SUM column of the grouped
                        ' query must come back under that name; with 0 as the fallback, the
                        ' blank-type row shows a zero duration.
                        Dim duration = ConvHelper.TryInteger(m_CurrentGroupByDataRow(Sch.Fn(CallRecord.Fields.CallDuration)), 0)
                        dictReplacementHeading.Add(gridColMan, DateTimeManip.TimeSpanToString(New TimeSpan(0, 0, duration), True, False, True))
                    Case Sch.Fn(CallRecord.Fields.CallCostWithTax)
                        Dim cost = ConvHelper.TryDecimal(CurrentGroupByDataRow(gridColMan.FieldName), 0D)
                        ' Cost is converted with 0D as the fallback and formatted with this
                        ' command's currency format.
                        dictReplacementHeading.Add(gridColMan, Format(cost, GetCurrencyFormat()))
                End Select
            Next
            ' The first column (Date) carries the label, e.g. "Total Local Calls". Dictionary.Add
            ' throws on a repeated key, so the first column must be neither the duration column
            ' nor the cost column.
            dictReplacementHeading.Add(builder.LstColumns(0), "Total " & builder.AdditionalHeaderText)
            builder.AddCustomTotalRow(dictReplacementHeading)
        End Sub

#End Region
    End Class


    ''' <summary>
    ''' Uses the inherited detail query unchanged: every call in the bill history that passes the
    ''' call type search, sorted by start time and calling number.
    ''' </summary>
    Friend Class CmdCallDetailsForAccount
        Inherits BaseCmdCallDetails

        Public Sub New(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

    End Class


    ''' <summary>
    ''' Per-type call summary for an account, using the base query and columns unchanged.
    ''' </summary>
    Friend Class CmdCallSummaryByTypeForAccount
        Inherits BaseCmdCallSummaryByType

        Public Sub New(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

    End Class


    ''' <summary>
    ''' Per-type details for an account, where only the call type changes from one grid to the next.
    ''' </summary>
    Friend Class CmdCallDetailsByTypeForAccount
        Inherits BaseCmdCallDetailsByType

#Region " Public Methods "

        Public Sub New(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

#End Region

        ''' <summary>
        ''' The section value is not used; each read is filtered only by the bill history, the call
        ''' type search and the current call type.
        ''' </summary>
        Protected Overrides Function ExecuteReader(values As ISectionDataValue) As DbDataReader
            Return ExecuteReader()
        End Function

        Private Overloads Function ExecuteReader() As DbDataReader
            ' Index 1 is the CallType placeholder, which follows the bill-history Guid at index 0.
            m_dbCommand.Parameters(1).Value = CurrentGroupByValue
            Return DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
        End Function

    End Class


    ''' <summary>
    ''' Per-type details for one extension: both the grouped list of types and each detail grid
    ''' filter on CallingNumberCBC equal to the section's configured item name or number.
    ''' </summary>
    Friend Class CmdCallDetailByTypeForExtension
        Inherits BaseCmdCallDetailsByType

        Public Sub New(ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_helpBillHistory As History, ByVal p_chargeType As ChargeTypeIncludeOption,
                       ByVal p_currencySymbol As String)
            MyBase.new(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Protected Overrides Function FillGroupByTable(args As ArgsReportSection) As DataTable
            Dim extension = args.SectionValue.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number).ToString()
            ' In the grouped command, the CallingNumberCBC filter is the parameter right after the
            ' bill-history Guid (index 1), because that query skips the CallType placeholder.
            m_cmdByType.Parameters(1).Value = extension
            Return MyBase.FillGroupByTable(args)
        End Function

        ''' <summary>
        ''' The extension is read from the section value the same way as in FillGroupByTable, so
        ''' each grid and its total row cover the same calls.
        ''' </summary>
        Protected Overrides Function ExecuteReader(values As ISectionDataValue) As DbDataReader
            Dim extension = values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number).ToString()
            Return ExecuteReader(extension)
        End Function

        Private Overloads Function ExecuteReader(extension As [String]) As DbDataReader
            ' In the detail command the order is Guid (0), CallType (1), then CallingNumberCBC
            ' (2).
            m_dbCommand.Parameters(1).Value = CurrentGroupByValue
            m_dbCommand.Parameters(2).Value = extension
            Return DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
        End Function

        ''' <summary>
        ''' Adds the extension filter before the base call type search, so its parameter holds the
        ''' fixed index that both commands rely on; this override also applies when the grouped
        ''' command is built.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder_AddOtherSearchFields(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(CallRecord.Fields.CallingNumberCBC), "=", String.Empty, System.Data.DbType.String)
            MyBase.ConfigureBuilder_AddOtherSearchFields(sqlBuilder)
        End Sub
    End Class

End Namespace
