' Builds the report-section queries for the recurring and one-time charges of a bill history. The
' recurring commands differ from their bases only in returning the recurring billed-charge schema.
' The one-time commands build their own grouped query over EquipmentServiceBilledOneTime, adding a
' grid column for each field as the select list is built. The query is built once, from the base
' constructor after InitOtherVariables, with the bill history GUID fixed as its first parameter.
' The per-extension command then rebinds its item parameters before each section is read.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.UI.Root.Export.Builder

Namespace Billing.Report.Builder

    ''' <summary>
    ''' Account-wide recurring charges: only the bill history and reimbursable filters apply.
    ''' </summary>
    Friend Class CmdRecurringForAccount
        Inherits BaseCmdCharges

        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Protected Overrides Function CreateSchemaBilledChargeType() As IBilledAssignmentItemEquipmentBase
            Return New EquipmentServiceBilledRecurring
        End Function

    End Class

    ''' <summary>
    ''' Recurring charges of one extension and assignment type.
    ''' </summary>
    Friend Class CmdRecurringByExtension
        Inherits BaseCmdChargesByExtension

        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Protected Overrides Function CreateSchemaBilledChargeType() As IBilledAssignmentItemEquipmentBase
            Return New EquipmentServiceBilledRecurring
        End Function

    End Class

    ''' <summary>
    ''' One-time charges summed per item, as the recurring summary does for recurring charges:
    ''' m_chargeType picks which total columns are selected, the WHERE clause holds the bill
    ''' history GUID.
    ''' </summary>
    Friend MustInherit Class BaseCmdOneTimeSummaryByItem
        Inherits BaseSharedReportBuilderCommand

        Protected SchRef As IBilledAssignmentItemEquipmentBase

        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Protected Overrides Sub InitOtherVariables(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.InitOtherVariables(p_helpBillHistory, p_chargeType, p_currencySymbol)
            ' SchRef is set here rather than by a field initializer because the base constructor
            ' runs InitOtherVariables and then builds the command, and building reads SchRef. This
            ' class's initializers would only run after the base constructor returns.
            SchRef = New EquipmentServiceBilledOneTime
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            Dim allFields As List(Of DAOCore.DAODataCommand.ISelectField) = ConfigureBuilder_BuildSelectList()
            ' The select list is built first because building it also fills m_lstColumns. The
            ' WHERE clause has to come before GROUP BY, which takes the same field list as the
            ' select.
            sqlBuilder.AddSelectFromTableWithFieldList(allFields, SchRef.TableOrViewName, False)
            ConfigureBuilder_AddWhereClause(sqlBuilder)
            sqlBuilder.AddGroupByClauseWithFieldList(allFields)
        End Sub

        Private Function ConfigureBuilder_BuildSelectList() As List(Of DAOCore.DAODataCommand.ISelectField)
            ' A fresh list is needed on each build because AddSelectField appends to m_lstColumns,
            ' and the grid takes its columns in the order they are added here.
            m_lstColumns = New List(Of IGridColumnManager)
            Dim allFields As New List(Of DAOCore.DAODataCommand.ISelectField)

            ' Name and unit cost are not aggregated, while quantity is summed. Name and quantity
            ' keep their grid column's default heading because AddSelectField skips a Nothing
            ' caption.
            AddSelectField(allFields, DAOCore.DAODataCommand.SelectField.CreateMatching(SchRef.FnEquipmentName(True), SQLAggregateFunction.None), 60, False, Nothing)
            AddSelectField(allFields, DAOCore.DAODataCommand.SelectField.CreateMatching(SchRef.FnQuantity(True), SQLAggregateFunction.Sum), 25, False, Nothing)
            AddSelectField(allFields, DAOCore.DAODataCommand.SelectField.CreateMatching(SchRef.FnUnitCost(True), SQLAggregateFunction.None), 25, True, "Unit Price")

            ' m_chargeType picks the total columns. Reimbursable_Only gives only the
            ' mission-funded total. NonReimbursable_Only gives only the charge total, headed Total
            ' One-Time Charge. All_Charges gives both, with the charge total headed Total
            ' Reimbursable One-Time Charge. The aliases become the reader column names that the
            ' grid columns are matched to.
            If m_chargeType <> ChargeTypeIncludeOption.Reimbursable_Only Then
                AddSelectField(allFields, DAOCore.DAODataCommand.SelectField.Create(SchRef.FnChargeAmount, "Total_OneTime_Charge", SQLAggregateFunction.Sum), 60, True, GetReimbursableCostHeading)
            End If

            If m_chargeType <> ChargeTypeIncludeOption.NonReimbursable_Only Then
                AddSelectField(allFields, DAOCore.DAODataCommand.SelectField.Create(SchRef.FnMissionFundedChargeAmount(True), "Total_Mission_Funded_OneTime_Charge", SQLAggregateFunction.Sum), 60, True, "Total Mission-Funded One-Time Charge")
            End If

            Return allFields
        End Function

        ''' <summary>
        ''' Only All_Charges, where the mission-funded total is shown beside it, gets the
        ''' reimbursable wording; any other value gets the plain heading.
        ''' </summary>
        Private Function GetReimbursableCostHeading() As String
            If m_chargeType = ChargeTypeIncludeOption.All_Charges Then
                Return "Total Reimbursable One-Time Charge"
            End If
            Return "Total One-Time Charge"
        End Function

        Protected Overridable Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            sqlBuilder.AddWhereClause()
            ' This becomes parameter 0, bound to the bill history's GUID when the command is built
            ' and kept for every run, so m_helpBillHistory must be set before the command is
            ' built.
            sqlBuilder.AddSQLExpression(SchRef.FnBilledHistoryGUID, "=", m_helpBillHistory.Guid, DbType.Guid)
        End Sub

    End Class

    ''' <summary>
    ''' Account-wide one-time summary. It keeps the base ExecuteReader, so the section's values are
    ''' ignored and only the bill history filter applies.
    ''' </summary>
    Friend Class CmdOneTimeSummaryByItemForAccount
        Inherits BaseCmdOneTimeSummaryByItem

        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

    End Class

    ''' <summary>
    ''' One-time summary for one extension and assignment type. WHERE parameters are 0 bill history
    ''' GUID, 1 item number or name, 2 item type.
    ''' </summary>
    Friend Class CmdOneTimeSummaryByItemForExtension
        Inherits BaseCmdOneTimeSummaryByItem

        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        ''' <summary>
        ''' Rebinds the already built command for the current section. Parameters are reached by
        ''' index, so they depend on the WHERE order: 0, the bill history GUID, stays as built; 1
        ''' takes the item name or number as text; 2 takes the assignment type resolved from the
        ''' section's item type, narrowed to Byte.
        ''' </summary>
        Protected Overrides Function ExecuteReader(ByVal values As ISectionDataValue) As DbDataReader
            Dim myExtension As String = values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number).ToString
            Dim assignmentTypeValue As BaseReportSeparationHelper.AssignmentTypeValue = BaseReportSeparationHelper.AssignmentTypeValue.ResolveValue(values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Type))

            m_dbCommand.Parameters(1).Value = myExtension
            m_dbCommand.Parameters(2).Value = CType(assignmentTypeValue.Value, Byte)

            Return ExecuteReader()
        End Function

        Protected Overrides Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As DAOCore.ICommandBuilder)
            MyBase.ConfigureBuilder_AddWhereClause(sqlBuilder)
            sqlBuilder.AddAndClause()
            ' String.Empty here and 0 below only create parameters 1 and 2; ExecuteReader replaces
            ' both values before every read.
            sqlBuilder.AddSQLExpression(SchRef.FnItemNameNumber(True), "=", String.Empty, DbType.String)

            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(SchRef.FnItemType(True), "=", CType(0, Byte), DbType.Byte)
        End Sub

    End Class

End Namespace
