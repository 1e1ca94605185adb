' Defines commands that query billed one-time and recurring charges for one billing history and
' lay them out as report grids. BaseCmdCharges fixes the SQL shape: select and from, a WHERE on
' the history GUID, extra search fields, then ORDER BY. It leaves the billed table or view to
' subclasses through CreateSchemaBilledChargeType, which InitOtherVariables calls.
' BaseCmdChargesByType runs a second, grouped query for per-type totals and builds the section
' once per type. BaseCmdChargesByExtension narrows rows to one item by setting parameters at read
' time. BaseCmdRecurringSummaryByItem builds a separate grouped query over recurring charges, and
' its extension variant filters the same way.
Imports System.Guid
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO
Imports Unique.CoreBase.Exceptions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.UI.Root.Export
Imports Unique.CAIRS.UI.Root.Export.Builder


Namespace Billing.Report.Builder

    Friend MustInherit Class BaseCmdCharges
        Inherits BaseSharedReportBuilderCommand

        ''' <summary>
        ''' Schema of the billed charge table or view; every builder method reads it, so it must be
        ''' set before any SQL is built.
        ''' </summary>
        Protected m_schOneTime As IBilledAssignmentItemEquipmentBase

#Region "initialization"

        ''' <summary>
        ''' Subclasses pick the billed table or view here; both concrete subclasses shown return the
        ''' one-time schema.
        ''' </summary>
        Protected MustOverride Function CreateSchemaBilledChargeType() As IBilledAssignmentItemEquipmentBase

        '//      Constructor for BaseCmdCharges
        Public Sub New( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New( _
            ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Protected Overrides Sub InitOtherVariables( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.InitOtherVariables(p_helpBillHistory, p_chargeType, p_currencySymbol)
            ' Runs after the base initialisation, so the schema exists before ConfigureBuilder or
            ' CreateCmdByType touch m_schOneTime.
            m_schOneTime = CreateSchemaBilledChargeType()
        End Sub

        '//  GetCommand Query

        Protected NotOverridable Overrides Sub ConfigureBuilder(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            'SELECT x, y, z, FROM table
            ConfigureBuilder_AddSelectFromTable(sqlBuilder)

            'WHERE table.field = @param1
            ConfigureBuilder_AddDefaultWhereClause(sqlBuilder)

            ' Charge-type filtering and subclass conditions go here; subclasses that override it
            ' must call the base to keep the reimbursable filter.
            ConfigureBuilder_AddOtherSearchFields(sqlBuilder)

            'ORDER BY x, y, z
            ConfigureBuilder_AddOrderByClause(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddSelectFromTable(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            sqlBuilder.AddSelectClause()
            ConfigureBuilder_AddSelectFields(sqlBuilder)
            ConfigureBuilder_AddFromTable(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddFromTable(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            sqlBuilder.AddFromClause()
            ' The table or view name is written as raw SQL text, not as a parameter.
            sqlBuilder.AddRawSQLText(m_schOneTime.TableOrViewName)
        End Sub

        Protected Overridable Sub ConfigureBuilder_AddDefaultWhereClause( _
            ByVal sqlBuilder As DAOCore.ICommandBuilder)
            With m_schOneTime
                sqlBuilder.AddWhereClause()
                ' This is the first parameterised expression, so the history GUID takes parameter
                ' index 0, and subclasses index their own parameters from 1.
                sqlBuilder.AddSQLExpression( _
                    .FnBilledHistoryGUID, _
                    "=", _
                    m_helpBillHistory.Guid, _
                    DbType.Guid)
            End With
        End Sub

        Protected Overridable Sub ConfigureBuilder_AddOtherSearchFields(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            ' All_Charges adds no condition, so the query returns both reimbursable and
            ' non-reimbursable charges.
            If m_chargeType = ChargeTypeIncludeOption.All_Charges Then Return

            Dim billingAccountGUID As System.Guid = m_helpBillHistory.BillingAccountGUID

            ' The AND is added only for the two filtered options; an unrecognised option throws
            ' below after the AND is already in the builder.
            sqlBuilder.AddAndClause()
            If m_chargeType = ChargeTypeIncludeOption.Reimbursable_Only Then
                sqlBuilder.AddSQLExpression( _
                    m_schOneTime.FnIsChargeReimbursable(True), _
                    "=", _
                    True, _
                    DbType.Boolean)
            ElseIf m_chargeType = ChargeTypeIncludeOption.NonReimbursable_Only Then
                sqlBuilder.AddSQLExpression( _
                    m_schOneTime.FnIsChargeReimbursable(True), _
                    "=", _
                    False, _
                    DbType.Boolean)
           Else
                ' Any charge-type value other than the three handled here stops SQL building with
                ' an exception.
                Throw New EnumNotImplementedException(m_chargeType.ToString)
            End If
        End Sub

        Protected Sub ConfigureBuilder_AddOrderByClause(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            sqlBuilder.AddOrderByFromSortList(OrderByFieldList)
        End Sub

        Protected Overridable Function OrderByFieldList() As List(Of DAOCore.DAODataCommand.SortItem)
            ' The function name serves as the return variable, so a fresh list is built on every
            ' call, sorted by item name or number, then service type, then equipment name.
            OrderByFieldList = New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem)
            OrderByFieldList.Add(New Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem(m_schOneTime.FnItemNameNumber(True)))
            OrderByFieldList.Add(New Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem(m_schOneTime.FnEquipmentServiceType(True)))
            OrderByFieldList.Add(New Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem(m_schOneTime.FnEquipmentName(True)))
        End Function

#End Region

#Region "select fields"

        Private Sub ConfigureBuilder_AddSelectFields(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            ' Rebuilt on every ConfigureBuilder call, so the grid columns always match the SQL
            ' just generated.
            m_lstColumns = New List(Of IGridColumnManager)
            With m_schOneTime
                m_lstColumns.Add(New GridColumnManager(.FnEquipmentServiceType(False)) With {.HeadingCaption = "Charge Type", .RelativeWidth = 40})
                m_lstColumns.Add(New GridColumnManager(.FnEquipmentName(False)) With {.HeadingCaption = "Item", .RelativeWidth = 40})

                ' Column choice by option: All_Charges shows both amount columns,
                ' Reimbursable_Only shows only the mission-funded amount, and NonReimbursable_Only
                ' shows only the charge amount.
                If m_chargeType <> ChargeTypeIncludeOption.Reimbursable_Only Then
                    Dim valueColumn As New CurrencyGridColumnManager(.FnChargeAmount, CurrencySymbol)
                    m_lstColumns.Add(valueColumn)
               End If

                If m_chargeType <> ChargeTypeIncludeOption.NonReimbursable_Only Then

                    'Amount Paid By Mission Fund
                    Dim valueColumnMissionFund As New CurrencyGridColumnManager(.FnMissionFundedChargeAmount(False), CurrencySymbol)
                    valueColumnMissionFund.RelativeWidth = 35
                    m_lstColumns.Add(valueColumnMissionFund)

                End If

            End With

            ' Several grid columns may share one database field; each field is selected once. A
            ' comma is written before every field except the first, e.g. three distinct fields
            ' give "a, b, c".
            Dim fieldsVisited As New List(Of String)
            For Each col In m_lstColumns
                If fieldsVisited.Contains(col.FieldName) Then
                Else
                    If fieldsVisited.Count > 0 Then
                        sqlBuilder.AddCommaToSQLText()
                    End If
                    fieldsVisited.Add(col.FieldName)
                    sqlBuilder.AddRawSQLText(col.FieldName)
                End If
            Next
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Builds a section once per equipment or service type, each with its own heading and a total
    ''' row taken from a grouped query.
    ''' </summary>
    Friend MustInherit Class BaseCmdChargesByType
        Inherits BaseCmdCharges

        ''' <summary>
        ''' Grouped query giving one row per type with its summed charge amount; it is built once
        ''' per instance and reused by FillGroupByTable.
        ''' </summary>
        Protected m_cmdByType As DbCommand

#Region "initialization"

        Public Sub New( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
            ' Called after MyBase.New because CreateCmdByType reads m_schOneTime.
            m_cmdByType = CreateCmdByType()
        End Sub

        Public Sub New( _
            ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
            m_cmdByType = CreateCmdByType()
        End Sub

        Private Function CreateCmdByType() As DbCommand
            Dim sqlBuilder As DAOCore.ICommandBuilder = CreateBuilder()
            CreateCmdByType_ConfigureBuilder(sqlBuilder)
            Return sqlBuilder.BuildDbCommand(True)
        End Function

#End Region

#Region "Data select criteria overrides"

        Protected ReadOnly Property FnGroupByField() As String
            Get
                ' Service type is both the grouping column and the per-group filter on the detail
                ' query.
                Return m_schOneTime.FnEquipmentServiceType(True)
            End Get
        End Property

        '//      Statement Builder
        Private Sub CreateCmdByType_ConfigureBuilder(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(FnGroupByField)
            sqlBuilder.AddCommaToSQLText()
            ' Select list is the type column followed by SUM of the charge amount, so column 0 of
            ' each grouped row is the type value.
            sqlBuilder.AddAggregateField(m_schOneTime.FnChargeAmount, SQLAggregateFunction.Sum)

            ConfigureBuilder_AddFromTable(sqlBuilder)

            ' 20070410
            MyBase.ConfigureBuilder_AddDefaultWhereClause(sqlBuilder)
            ' The same charge-type filter as the detail query is applied, so the totals cover the
            ' same rows.
            ConfigureBuilder_AddOtherSearchFields(sqlBuilder)

            'GROUP BY x, y, z
            sqlBuilder.AddGroupByClause()
            sqlBuilder.AddRawSQLText(FnGroupByField)

            'ORDER BY x, y, z
            sqlBuilder.AddOrderByClause()
            sqlBuilder.AddRawSQLText(FnGroupByField)
        End Sub

        '//  GetCommand Query
        Protected Overrides Sub ConfigureBuilder_AddDefaultWhereClause(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            ' The detail query gets an extra service-type condition after the history GUID, so
            ' each detail read can be narrowed to one group; the empty string is only the
            ' build-time value.
            MyBase.ConfigureBuilder_AddDefaultWhereClause(sqlBuilder)
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(FnGroupByField, "=", String.Empty, DbType.String)
        End Sub

        Protected Overridable Function FillGroupByTable(ByVal args As ArgsReportSection) As DataTable
            ' Fills with the grouped command, not the detail command; an empty result means
            ' BuildReportSection builds nothing.
            Return DAOManager.FillManager.FillDataTable(m_cmdByType, m_schOneTime.TableOrViewName, False, False)
        End Function

#End Region

        Protected ReadOnly Property CurrentGroupByValue() As String
            Get
                Return m_CurrentGroupByValue
            End Get
        End Property
        Private m_CurrentGroupByValue As String

        Private ReadOnly Property CurrentGroupByDataRow() As DataRow
            Get
                Return m_CurrentGroupByDataRow
            End Get
        End Property
        ''' <summary>
        ''' Holds the grouped row for the section being built, so BuildReportSection_BuildGrid can
        ''' read that group's total.
        ''' </summary>
        Private m_CurrentGroupByDataRow As DataRow

        ' Builds the grid of a repeating census structured report (a section of the report)
        Public Overrides Sub BuildReportSection(ByVal args As ArgsReportSection, ByVal myElement As Unique.CAIRS.Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass)

            Dim tblByType As DataTable = FillGroupByTable(args)
            For Each row As DataRow In tblByType.Rows
                m_CurrentGroupByDataRow = row
                ' The row and value are set before each base call because the grid builder reads
                ' them; the first column is the type, per the grouped select list.
                m_CurrentGroupByValue = row(0).ToString
                MyBase.BuildReportSection(args, myElement)
            Next
        End Sub

        ' Builds the actual grid on the report
        Protected Overrides Sub BuildReportSection_BuildGrid(ByVal builder As Unique.CAIRS.UI.Root.Export.Builder.GridBuilder, ByVal args As ArgsReportSection, ByVal myElement As Unique.CAIRS.Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass)
            ' Trim drops leading spaces when the type is empty, e.g. an empty type gives "Charges"
            ' and "Monthly" gives "Monthly Charges".
            builder.AdditionalHeaderText = Trim(CurrentGroupByValue & " Charges")
            MyBase.BuildReportSection_BuildGrid(builder, args, myElement)

            Dim totalRow As New Dictionary(Of IGridColumnManager, String)
            For Each col In builder.LstColumns
                Select Case col.FieldName
                    Case m_schOneTime.FnChargeAmount
                        ' The total is read from the grouped row by the column's field name; a
                        ' value that is not a decimal falls back to zero.
                        Dim tmpDecimal As Decimal = ConvHelper.TryDecimal(CurrentGroupByDataRow(col.FieldName), Decimal.Zero)
                        totalRow.Add(col, Format(tmpDecimal, GetCurrencyFormat()))
                End Select
            Next
            ' The first grid column carries the label, e.g. "Total Monthly Charges"; Add would
            ' throw if that column were also the charge amount column already in the dictionary.
            totalRow.Add(builder.LstColumns(0), "Total " & builder.AdditionalHeaderText)
            builder.AddCustomTotalRow(totalRow)
        End Sub

    End Class

    ''' <summary>
    ''' Restricts charge rows to one item, identified by name or number plus assignment type, taken
    ''' from each report section.
    ''' </summary>
    Friend MustInherit Class BaseCmdChargesByExtension
        Inherits BaseCmdCharges

#Region "initialization"

        Public Sub New( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New( _
            ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

#End Region

#Region "statement builder"
        '//  GetCommand Query
        Protected Overrides Function ExecuteReader(ByVal values As ISectionDataValue) As DbDataReader
            Dim myExtension As String = values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number).ToString
            ' Resolves the section's configured item type to the assignment type whose value is
            ' written to parameter 2.
            Dim assignmentTypeValue As BaseReportSeparationHelper.AssignmentTypeValue = BaseReportSeparationHelper.AssignmentTypeValue.ResolveValue(values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Type))

            ' Parameter order follows ConfigureBuilder: 0 is the history GUID, 1 the item name or
            ' number, and 2 the item type, as added below.
            m_dbCommand.Parameters(1).Value = myExtension
            ' Cast to Byte to match the DbType.Byte declared for the item-type condition.
            m_dbCommand.Parameters(2).Value = CType(assignmentTypeValue.Value, Byte)
            Return DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
        End Function

        Protected Overrides Sub ConfigureBuilder_AddOtherSearchFields(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            ' Avoid selecting records with no item name
            ' these will be added later when processing the GlobalTelcoErrorDataByExtension.vb file

            sqlBuilder.AddAndClause()
            With m_schOneTime
                ' Item name and type are placeholders set per section in ExecuteReader; they are
                ' added before the base call so they keep indexes 1 and 2 ahead of the
                ' reimbursable condition.
                sqlBuilder.AddSQLExpression(.FnItemNameNumber(True), "=", String.Empty, DbType.String)
            End With

            sqlBuilder.AddAndClause()
            With m_schOneTime
                sqlBuilder.AddSQLExpression(.FnItemType(True), "=", CType(0, Byte), DbType.Byte)
            End With

            ' The base adds the reimbursable filter last, at parameter index 3, unless the option
            ' is All_Charges.
            MyBase.ConfigureBuilder_AddOtherSearchFields(sqlBuilder)
        End Sub

#End Region

    End Class


    ''' <summary>
    ''' Lists one-time charges for the whole billing history, with no item restriction.
    ''' </summary>
    Friend Class CmdOneTimeForAccount
        Inherits BaseCmdCharges

#Region "initialization"

        Public Sub New( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New( _
            ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

#End Region

        Protected Overrides Function CreateSchemaBilledChargeType() As IBilledAssignmentItemEquipmentBase
            Return New EquipmentServiceBilledOneTime

        End Function

    End Class

    ''' <summary>
    ''' Lists one-time charges for a single item, using the extension parameters set in
    ''' ExecuteReader.
    ''' </summary>
    Friend Class CmdOneTimeByExtension
        Inherits BaseCmdChargesByExtension

#Region "initialization"

        Public Sub New( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New( _
            ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

#End Region

        Protected Overrides Function CreateSchemaBilledChargeType() As IBilledAssignmentItemEquipmentBase
            Return New EquipmentServiceBilledOneTime

        End Function

    End Class

 
    ''' <summary>
    ''' Summarises recurring charges per item for one billing history, grouping rows by the selected
    ''' non-aggregate fields.
    ''' </summary>
    Friend MustInherit Class BaseCmdRecurringSummaryByItem
        Inherits BaseSharedReportBuilderCommand

        ''' <summary>
        ''' Schema of the billed recurring charge table; it is created in InitOtherVariables before
        ''' any SQL is built.
        ''' </summary>
        Protected SchRef As DTO.Table.EquipmentServiceBilledRecurring.SchemaName


#Region "initialization"

        Public Sub New( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Protected Overrides Sub InitOtherVariables( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.InitOtherVariables(p_helpBillHistory, p_chargeType, p_currencySymbol)

            SchRef = New DTO.Table.EquipmentServiceBilledRecurring.SchemaName
        End Sub
#End Region

#Region "data build"

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            ' The same field list drives both SELECT and GROUP BY, so the grouping always matches
            ' what is selected.
            Dim allFields As List(Of DAOCore.DAODataCommand.ISelectField) = ConfigureBuilder_BuildSelectList(sqlBuilder)

            sqlBuilder.AddSelectFromTableWithFieldList(allFields, SchRef.TableOrViewName, False)

            ' 20070410
            ConfigureBuilder_AddWhereClause(sqlBuilder)

            'GROUP BY x, y, z
            sqlBuilder.AddGroupByClauseWithFieldList(allFields)
        End Sub

        ''' <summary>
        ''' Also rebuilds m_lstColumns, which AddSelectField is expected to fill in step with
        ''' allFields.
        ''' </summary>
        Private Function ConfigureBuilder_BuildSelectList(ByVal sqlBuilder As DAOCore.ICommandBuilder) As List(Of DAOCore.DAODataCommand.ISelectField)
            m_lstColumns = New List(Of IGridColumnManager)
            Dim allFields As New List(Of DAOCore.DAODataCommand.ISelectField)

            'CRACHE-1249:[Account Level Billing Report]- Item Number and Quantity field in the Report is not in proper alignment
            AddSelectField(allFields, _
                DAOCore.DAODataCommand.SelectField.CreateMatching(SchRef.FnEquipmentorServiceName(True), SQLAggregateFunction.None), _
                60, _
                False, _
                Nothing)

            'CRACHE-1249:[Account Level Billing Report]- Item Number and Quantity field in the Report is not in proper alignment
            AddSelectField(allFields, _
                DAOCore.DAODataCommand.SelectField.CreateMatching(SchRef.FnQuantity(True), SQLAggregateFunction.Sum), _
                25, _
                False, _
                Nothing)


            AddSelectField(allFields, _
                DAOCore.DAODataCommand.SelectField.CreateMatching(SchRef.FnUnitCost(True), SQLAggregateFunction.None), _
                25, _
                True, _
                "Unit Price")

            'Add Reimbursable Cost for Recurring Item Summary
            If m_chargeType <> ChargeTypeIncludeOption.Reimbursable_Only Then
                ' The charge and mission-funded sums get explicit aliases, so their result columns
                ' have stable names.
                AddSelectField(allFields, _
                    DAOCore.DAODataCommand.SelectField.Create( _
                        SchRef.FnRecurringCharge(True), _
                        "Total_Recurring_Charge", SQLAggregateFunction.Sum), _
                    60, _
                    True, _
                    GetReimbursableCostHeading)
            End If

            'Add Mission-Funded Cost for Recurring item summary.
            If m_chargeType <> ChargeTypeIncludeOption.NonReimbursable_Only Then
                AddSelectField(allFields, _
                    DAOCore.DAODataCommand.SelectField.Create( _
                        SchRef.FnMissionFundedRecurringCharge(True), _
                        "Total_Mission_Funded_Recurring_Charge", SQLAggregateFunction.Sum), _
                    60, _
                    True, _
                    "Total Mission-Funded Recurring Charge")
            End If

            Return allFields
        End Function

        Private Function GetReimbursableCostHeading() As String
            ' Only All_Charges and NonReimbursable_Only reach this, because the column is skipped
            ' for Reimbursable_Only; All_Charges gets the longer heading.
            If m_chargeType = ChargeTypeIncludeOption.All_Charges Then
                Return "Total Reimbursable Recurring Charge"
            End If
            Return "Total Recurring Charge"
        End Function

        Protected Overridable Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            sqlBuilder.AddWhereClause()
            ' This is the first parameter, index 0; the extension subclass adds its own after it.
            sqlBuilder.AddSQLExpression(SchRef.FnBilledHistoryGuid(False), "=", m_helpBillHistory.Guid, DbType.Guid)
        End Sub

#End Region

    End Class


#Region "Account and extension"

    ''' <summary>
    ''' Summarises recurring charges per item for the whole billing history, using only the history
    ''' filter.
    ''' </summary>
    Friend Class CmdRecurringSummaryByItemForAccount
        Inherits BaseCmdRecurringSummaryByItem

        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub
      
    End Class

    ''' <summary>
    ''' Summarises recurring charges per item for a single item taken from the report section.
    ''' </summary>
    Friend Class CmdRecurringSummaryByItemForExtension
        Inherits BaseCmdRecurringSummaryByItem

        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub
        
        Protected Overrides Function ExecuteReader(ByVal values As ISectionDataValue) As System.Data.Common.DbDataReader
            Dim myExtension As String = values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number).ToString
            Dim assignmentTypeValue As BaseReportSeparationHelper.AssignmentTypeValue = BaseReportSeparationHelper.AssignmentTypeValue.ResolveValue(values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Type))

            ' Indexes 1 and 2 match the name and type conditions appended after the history GUID
            ' in ConfigureBuilder_AddWhereClause.
            m_dbCommand.Parameters(1).Value = myExtension
            m_dbCommand.Parameters(2).Value = CType(assignmentTypeValue.Value, Byte)

            ' Runs the parameterless base reader on the same command whose parameters were just
            ' set.
            Return ExecuteReader()
        End Function

        Protected Overrides Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            MyBase.ConfigureBuilder_AddWhereClause(sqlBuilder)
            sqlBuilder.AddAndClause()
            ' The empty string and the 0 below are build-time values; ExecuteReader overwrites
            ' both before each run.
            sqlBuilder.AddSQLExpression(SchRef.FnItemNumberorName(True), "=", String.Empty, DbType.String)

            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(SchRef.FnItemType(True), "=", 0, DbType.Byte)

        End Sub

    End Class

#End Region

End Namespace
