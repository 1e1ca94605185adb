' Builds and runs a dropdown query over EquipmentServiceMain rows of one equipment/service type.
' Each row returns a key GUID, a display value, a secondary field, and the one-time and recurring
' costs. Derived classes choose the display and secondary fields through PrimaryDataField and
' SecondaryDataField. With dynamic billing, the two costs come from the most recent row of the
' pricing history view, joined by OUTER APPLY; otherwise they are the cost columns on the main
' table. FillDataTable sets the parameters whose positions were recorded at build time and fills a
' table named for the dropdown column.
Imports Enterprise = Unique.DTO.Table
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinGrid
Imports UniqueDto = Unique.DTO.Table
Imports Unique.DTO.SupportingData
Imports Unique.DTO.SupportingData.ChargeBack
Imports Unique.Utilities

Namespace Helpers.DAOCore.Billing.Inventory.Dropdown
Public MustInherit Class BaseBillableCostOnly
    Inherits BaseSchemaCommand(Of EquipmentServiceMain)

#Region "constructors"

    ''' <summary>
    ''' Only this constructor sets the dynamic-billing flag, assigning it before InitCommand; the
    ''' other constructors leave it False, so their commands read the costs from the main table.
    ''' </summary>
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New()
        m_useDynamicBilling = useDynamicBilling
        InitCommand()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
        InitCommand()
    End Sub
    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
        InitCommand()
    End Sub

    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
        InitCommand()
    End Sub

#End Region

#Region "Command Builder"
#Region " Command Text "

    ''' <summary>
    ''' The steps run in a fixed order: the select list, then the dynamic cost columns appended
    ''' after it, then the FROM with its optional OUTER APPLY, then the WHERE on the type, and last
    ''' the ORDER BY on the primary field.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

        sqlBuilder.AddSelectClauseWithFieldList(ConfigureBuilder_BuildFieldList(), False)

        If m_useDynamicBilling = True Then
            Dim schPrice = New Enterprise.EquipmentServicePricingHistory.SchemaName()

            'value = DataVALUE, key = ValueKEY
            sqlBuilder.Append(", " & schPrice.FnOneTimeCost(True))
            sqlBuilder.Append(", " & schPrice.FnRecurringCost(True))

        End If

        ConfigureBuilder_AddFromClause(sqlBuilder, m_useDynamicBilling)
        ConfigureBuilder_AddWhereClause(sqlBuilder)

        sqlBuilder.AddOrderByFromSortList(ConfigureBuilder_BuildSortList())
    End Sub
#End Region
#End Region
#Region " CONFIGURE BUILDER functions --  code organization and simplification"
#Region " SELECT field list "

    Protected Overridable Function ConfigureBuilder_BuildFieldList() As List(Of ISelectField)
        Dim lstFields As New List(Of ISelectField)()
        ConfigureBuilder_BuildFieldList_AddValueKeyField(lstFields)
        ConfigureBuilder_BuildFieldList_AddPrimaryField(lstFields)
        'Add secondary data field.
        lstFields.Add(SelectField.CreateMatching(Sch.Fn(SecondaryDataField)))

        ' Static cost columns are added only when dynamic billing is off, because ConfigureBuilder
        ' appends the pricing-history cost columns in the other case; either way the query has two
        ' cost columns.
        If m_useDynamicBilling = False Then
            lstFields.Add(SelectField.CreateMatching(Sch.Fn(EquipmentServiceMain.Fields.One_Time_Cost)))
            lstFields.Add(SelectField.CreateMatching(Sch.Fn(EquipmentServiceMain.Fields.Recurring_Cost)))
        End If

        Return lstFields
    End Function
    Protected Overridable Sub ConfigureBuilder_BuildFieldList_AddValueKeyField(lstFields As List(Of ISelectField))
        lstFields.Add(SelectField.Create(Sch.Fn(EquipmentServiceMain.Fields.GUID, True), "ValueKEY"))
    End Sub

    Protected Overridable Sub ConfigureBuilder_BuildFieldList_AddPrimaryField(lstFields As List(Of ISelectField))
        ' Every primary field except Equipment_or_Service_Name is wrapped with SqlIsNull, with
        ' '(none)' as the fallback text, so a null still shows an entry in the dropdown.
        If PrimaryDataField <> EquipmentServiceMain.Fields.Equipment_or_Service_Name Then
            lstFields.Add(SelectField.Create(Utilities.ADOMod.SqlIsNull(Sch.Fn(PrimaryDataField), "'(none)'"), "DataVALUE"))
        Else
            lstFields.Add(SelectField.Create(Sch.Fn(PrimaryDataField), "DataVALUE"))
        End If
    End Sub
#End Region
#Region "AddFromClause"
    Protected Overridable Sub ConfigureBuilder_AddFromClause(sqlBuilder As ICommandBuilder, useDynamicBilling As Boolean)
        sqlBuilder.AddFromClause()

        sqlBuilder.AddRawSQLText(Sch.TableName)

        sqlBuilder.AddNoLock()

        'The following is a view of the EquipmentBillingPricingHistory table that selects the pricing row that would represent a devices most recent cost.  This was done so that this form only has to account for the active cost for a device.
        If useDynamicBilling = True Then
            Dim schESM = New Enterprise.EquipmentServiceMain.SchemaName()
            Dim schPrice = New Enterprise.EquipmentServicePricingHistory.SchemaName()

            ' OUTER APPLY keeps every main row even without a pricing match, leaving its costs
            ' null. TOP 1 with ORDER BY the cost start date DESC picks the latest price, so of two
            ' pricing rows for one item, the one starting later wins.
            sqlBuilder.Append(
                String.Format(" OUTER APPLY
                            (SELECT TOP 1 {0}.* FROM {1} WITH(NOLOCK) 
                            WHERE {2} = {3} 
                            ORDER BY {4} DESC) AS {5}",
                        schPrice.TableOrViewName(),
                        schPrice.TableOrViewName(),
                        schPrice.FnBillableCostGUID(True), 'This section is like this because the table is an aliased view
                        schESM.FnGUID(True),
                        schPrice.FnCostStartDate(True),
                        schPrice.TableOrViewName()))
        End If
    End Sub
#End Region

#Region "ConfigureWhereClause"

    ''' <summary>
    ''' The type filter is the only WHERE condition here; its position is saved in
    ''' PosParameterCostType for FillDataTable_SetParameters.
    ''' </summary>
    Protected Overridable Sub ConfigureBuilder_AddWhereClause(sqlBuilder As ICommandBuilder)
        sqlBuilder.AddWhereClause()
        '1. Add the filter on the cost type
        PosParameterCostType = sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), "=", Guid.Empty, DbType.Guid)
    End Sub
#End Region
    Protected Overridable Function ConfigureBuilder_BuildSortList() As List(Of SortItem)
        Dim lstSorts As New List(Of SortItem)()
        lstSorts.Add(New SortItem(Sch.Fn(PrimaryDataField)))
        Return lstSorts
    End Function
#End Region

#Region " PUBLIC functions to load data "
    ''' <summary>
    ''' siteGuid is applied only if PosParameterSiteGuid holds a position; this class never sets it,
    ''' so the value is ignored here.
    ''' </summary>
    Public Function FillDataTable(ByVal costTypeGuid As Guid, siteGuid As Guid, dropColumnName As String) As DataTable
        FillDataTable_SetParameters(costTypeGuid, siteGuid)
        Return DAOManager.FillManager.FillDataTable(m_dbCommand, Display.Properties.DropDownTableName(dropColumnName), False, False)
    End Function
    Protected Overridable Sub FillDataTable_SetParameters(costTypeGuid As Guid, siteGuid As Guid)
        If PosParameterCostType.HasValue Then
            m_dbCommand.Parameters(PosParameterCostType.Value).Value = costTypeGuid
        End If
        If PosParameterSiteGuid.HasValue Then
            m_dbCommand.Parameters(PosParameterSiteGuid.Value).Value = siteGuid
        End If
    End Sub
#End Region
#Region " Configure Builder Variables "
	Protected MustOverride ReadOnly Property PrimaryDataField As EquipmentServiceMain.Fields
	Protected MustOverride ReadOnly Property SecondaryDataField As EquipmentServiceMain.Fields
    ''' <summary>
    ''' Nullable, so that a position never recorded makes FillDataTable_SetParameters skip that
    ''' parameter.
    ''' </summary>
    Protected Property PosParameterCostType As Nullable(Of Integer)
    Protected Property PosParameterSiteGuid As Nullable(Of Integer)

    Private m_useDynamicBilling As Boolean


#End Region
End Class
End Namespace
