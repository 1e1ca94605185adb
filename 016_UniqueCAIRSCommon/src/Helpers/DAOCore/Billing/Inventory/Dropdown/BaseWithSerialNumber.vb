' Builds the SQL for dropdown queries that list billable inventory items together with serial
' number, available quantity and warehouse. BaseWithSerialNumber extends BaseBillableCostOnly's
' query. It joins the service type, the item row (aliased FinalBillableItem) and its warehouse,
' then adds an OUTER APPLY subquery aliased AvailableSerialNumber. When dynamic billing is on, it
' also adds an OUTER APPLY to the latest pricing history row. The concrete classes choose the
' primary and secondary main-record fields, and the AllTypes classes replace the base WHERE
' conditions with only the site and availability filters. The serial-number classes force the item
' row to exist and project item-level columns instead.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Billing.Inventory.Dropdown
Public MustInherit Class BaseWithSerialNumber : Inherits BaseBillableCostOnly
    ''' <summary>
    ''' Alias of the item row joined to the main record, and alias of the OUTER APPLY subquery.
    ''' </summary>
    Protected Const mc_FinalBillableItemTableName As String = "FinalBillableItem"
    ''' <summary>
    ''' ConfigureBuilder_BuildFieldList_AddApplyFields and its overrides prefix projected columns
    ''' with the literal "AvailableSerialNumber.", so this value must stay in step with them.
    ''' </summary>
    Protected Const mc_ApplyTableName As String = "AvailableSerialNumber"

    ''' <summary>
    ''' Schema helpers that supply table and column names; every builder method below dereferences
    ''' them, so they must be created by BeforeInitCommand before any SQL is built.
    ''' </summary>
    Protected m_schType As EquipmentServiceType
    Protected m_schItem As EquipmentServiceItem
    Protected m_schWarehouse As Warehouse

    ''' <summary>
    ''' The constructors only forward to the base class; the schema fields stay Nothing until
    ''' BeforeInitCommand runs.
    ''' </summary>
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub
    ''' <summary>
    ''' The base setup runs first, then fresh schema helpers are created for this command's joins,
    ''' filters and projections.
    ''' </summary>
    Protected Overrides Sub BeforeInitCommand()
        MyBase.BeforeInitCommand()
        m_schType = New EquipmentServiceType
        m_schItem = New EquipmentServiceItem
        m_schWarehouse = New Warehouse
    End Sub
    ''' <summary>
    ''' Extends the base projection with the main record's service type GUID, then appends the
    ''' subquery's columns read through the apply alias.
    ''' </summary>
    Protected Overrides Function ConfigureBuilder_BuildFieldList() As System.Collections.Generic.List(Of ISelectField)
        Dim lstFields = MyBase.ConfigureBuilder_BuildFieldList()
        ' add the schedule type
        lstFields.Add(SelectField.CreateMatching(Sch.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, True)))
        'Apply fields
        Me.ConfigureBuilder_BuildFieldList_AddApplyFields(lstFields)
        Return lstFields
    End Function
    ''' <summary>
    ''' Rebuilds the subquery field list so the outer SELECT names each column by the same NameAs
    ''' the subquery gives it. For example, the item GUID aliased FnDropdownSerialNumberGuid inside
    ''' is read outside as AvailableSerialNumber.&lt;that name&gt;.
    ''' </summary>
    Protected Overridable Sub ConfigureBuilder_BuildFieldList_AddApplyFields(ByVal lstFields As System.Collections.Generic.List(Of ISelectField))
        Dim lstApplyFields = Me.ConfigureBuilder_AddApplyClause_BuildFieldList()

        For Each fld In lstApplyFields
            lstFields.Add(SelectField.CreateMatching("AvailableSerialNumber." & fld.NameAs))
        Next
    End Sub
    ''' <summary>
    ''' Default indexer, so Me(field) yields the column qualified by the FinalBillableItem alias
    ''' rather than by the item table name.
    ''' </summary>
    Protected Default ReadOnly Property FnFinalBillableItem(ByVal whichField As EquipmentServiceItem.Fields) As String
        Get
            Return "FinalBillableItem." & m_schItem.Fn(whichField)
        End Get
    End Property
    ''' <summary>
    ''' Join order matters here: the warehouse join and the apply subquery both refer to the
    ''' FinalBillableItem alias and the type table, so those joins must come before them.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder_AddFromClause(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder, ByVal useDynamicBilling As Boolean)
        sqlBuilder.AddFromClause()
        ' ScheduleType
        sqlBuilder.AddInnerJoin(m_schType.TableName, m_schType.Fn(EquipmentServiceType.Fields.GUID), Sch.TableName, Sch.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), True, Nothing, True)

        'This is the tricky join line. The final item part has a join that is dependent on the type of query that is being run (regular by part name vs by serial number query)
        ' for the regular query, we want an outer join here as the item does not have to exist but the main item must.
        ' For the serial number query, we want to do an inner join here as the serial number and the main item must exist
        If Me.SerialNumberMustExist Then
            sqlBuilder.AddInnerJoin(Sch.TableName, Sch.Fn(EquipmentServiceMain.Fields.GUID), m_schItem.TableName, m_schItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), False, mc_FinalBillableItemTableName, True)
        Else
            sqlBuilder.AddLeftOuterJoin(Sch.TableName, Sch.Fn(EquipmentServiceMain.Fields.GUID), m_schItem.TableName, m_schItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), False, mc_FinalBillableItemTableName, True)
        End If

        'Warehouse
        sqlBuilder.AddLeftOuterJoin(mc_FinalBillableItemTableName, m_schItem.Fn(EquipmentServiceItem.Fields.WarehouseGUID), m_schWarehouse.TableName, m_schWarehouse.Fn(Warehouse.Fields.GUID), False, Nothing, True)

        'Apply
        Me.ConfigureBuilder_AddApplyClause(sqlBuilder)

        ' TOP 1 ordered by cost start date descending picks, for each main record, the history row
        ' with the latest start date. The apply is aliased with the table's own name, so its
        ' columns can be referenced as if the table were joined directly.
        If useDynamicBilling Then
            Dim maintSch As New Unique.DTO.Table.EquipmentServiceMain.SchemaName()
            Dim ph As New Unique.DTO.Table.EquipmentServicePricingHistory.SchemaName()

            ' This join we need to always join, as one of the fields we need to project into the projection. This does not determine whether to use nor be use.
            ' The projection logic of the maint record still depends on the is_active flag
            sqlBuilder.Append(String.Format(" OUTER APPLY
                            (SELECT TOP 1 {0}.* FROM {1} WITH (NOLOCK) 
                            WHERE {2} = {3} 
                            ORDER BY {4} DESC) AS {5}", ph.TableOrViewName, ph.TableOrViewName, ph.FnBillableCostGUID(True), maintSch.FnGUID(True), ph.FnCostStartDate(True), ph.TableOrViewName))
        End If

    End Sub
    ''' <summary>
    ''' Keeps the base conditions and ANDs on the site filter and the availability filter.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        MyBase.ConfigureBuilder_AddWhereClause(sqlBuilder)
        sqlBuilder.AddAndClause()

        Me.ConfigureBuilder_AddWhereClause_AddSiteSearch(sqlBuilder)
        sqlBuilder.AddAndClause()
        Me.ConfigureBuilder_AddWhereClause_AddExcludeIndividualEmptyItems(sqlBuilder)

    End Sub

    ''' <summary>
    ''' The site column comes from the item row. Guid.Empty is the value supplied at build time, and
    ''' the position the builder returns is kept in PosParameterSiteGuid for later use.
    ''' </summary>
    Protected Sub ConfigureBuilder_AddWhereClause_AddSiteSearch(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        Dim siteFld As String = Me.FnFinalBillableItem(EquipmentServiceItem.Fields.SiteGUID)

        Me.PosParameterSiteGuid = sqlBuilder.AddSQLValueOrNullExpression(siteFld, "=", System.Guid.Empty, DbType.Guid)
    End Sub

    ''' <summary>
    ''' A row passes if the item has quantity above zero or its type's policy is not
    ''' Restrict_by_Total_Quantity. For example, a Restrict_by_Total_Quantity item with quantity 0
    ''' is excluded, while a Do_Not_Track_Quantity item with quantity 0 is kept. With the outer item
    ''' join, a missing item has a NULL quantity, so it passes only through the policy test.
    ''' </summary>
    Protected Sub ConfigureBuilder_AddWhereClause_AddExcludeIndividualEmptyItems(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddRawSQLText("(")
        ' The alias and the dot are written as raw text so the unqualified quantity column that
        ' follows reads as FinalBillableItem.<quantity>.
        sqlBuilder.AddRawSQLText(mc_FinalBillableItemTableName)
        sqlBuilder.AddRawSQLText(".")
        sqlBuilder.AddSQLExpression(m_schItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available), ">", 0, DbType.Decimal)
        sqlBuilder.AddOrClause()
        sqlBuilder.AddSQLExpression(m_schType.Fn(EquipmentServiceType.Fields.Inventory_Policy, True), "<>", CByte(EquipmentServiceType.InventoryPolicy.Restrict_by_Total_Quantity), DbType.Byte)
        sqlBuilder.AddRawSQLText(")")
    End Sub

    ''' <summary>
    ''' Produces OUTER APPLY (SELECT … FROM item WITH NOLOCK WHERE …) AS AvailableSerialNumber.
    ''' Because it is an outer apply, rows with no qualifying item keep NULL apply columns instead
    ''' of being dropped.
    ''' </summary>
    Protected Sub ConfigureBuilder_AddApplyClause(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddOuterApplyClause()
        sqlBuilder.AddRawSQLText("(")

        'List fields for apply. important to get them first to use for the distinct q
        Dim lstFields = Me.ConfigureBuilder_AddApplyClause_BuildFieldList()

        'Select
        sqlBuilder.AddSelectClauseWithFieldList(lstFields, False)

        'From
        Me.ConfigureBuilder_AddApplyClause_AddFromClause(sqlBuilder)

        'Where
        Me.ConfigureBuilder_AddApplyClause_AddWhereClause(sqlBuilder)

        'End
        sqlBuilder.AddRawSQLText(") AS ")
        sqlBuilder.AddRawSQLText(mc_ApplyTableName)
    End Sub
    ''' <summary>
    ''' The item table is used unaliased here, so the correlation below can tell the inner row apart
    ''' from the outer FinalBillableItem alias.
    ''' </summary>
    Protected Sub ConfigureBuilder_AddApplyClause_AddFromClause(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(m_schItem.TableName)
        sqlBuilder.AddNoLock()
    End Sub
    ''' <summary>
    ''' Matches the inner item row to the outer FinalBillableItem by GUID, so the subquery returns
    ''' that same item only when it passes the same availability test as the outer filter.
    ''' </summary>
    Protected Sub ConfigureBuilder_AddApplyClause_AddWhereClause(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddWhereClause()

        sqlBuilder.AddRawSQLText(mc_FinalBillableItemTableName)
        sqlBuilder.AddRawSQLText(".")
        sqlBuilder.AddRawSQLText(m_schItem.Fn(EquipmentServiceItem.Fields.GUID))
        sqlBuilder.AddRawSQLText("=")
        sqlBuilder.AddRawSQLText(m_schItem.Fn(EquipmentServiceItem.Fields.GUID, True))

        sqlBuilder.AddAndClause()
        sqlBuilder.AddRawSQLText("(")
        sqlBuilder.AddSQLExpression(m_schType.Fn(EquipmentServiceType.Fields.Inventory_Policy, True), "<>", CByte(EquipmentServiceType.InventoryPolicy.Restrict_by_Total_Quantity), DbType.Byte)
        sqlBuilder.AddOrClause()
        sqlBuilder.AddSQLExpression(m_schItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available), ">", 0, DbType.Decimal)
        sqlBuilder.AddRawSQLText(")")
    End Sub
    ''' <summary>
    ''' The outer projection and the subquery both use this list, so aliases defined here are the
    ''' names the outer query reads.
    ''' </summary>
    Protected Function ConfigureBuilder_AddApplyClause_BuildFieldList() As List(Of ISelectField)
        Dim lstFields As New List(Of ISelectField)

        ' The item GUID is aliased FnDropdownSerialNumberGuid so it cannot clash with other GUID
        ' columns in the outer projection.
        lstFields.Add(SelectField.Create(m_schItem.Fn(EquipmentServiceItem.Fields.GUID, True), m_schItem.FnDropdownSerialNumberGuid))
        lstFields.Add(SelectField.CreateMatching(m_schItem.Fn(EquipmentServiceItem.Fields.Serial_Number, True)))

        Dim totalQuantityAvailableFld = m_schItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available, True)
        ' Quantity comes back as NULL when the type's policy is Do_Not_Track_Quantity and as the
        ' real quantity otherwise; the enum is concatenated as its numeric value. The column is
        ' aliased to the plain quantity name.
        Dim casedQuantityField = SelectField.Create("CASE " & m_schType.Fn(EquipmentServiceType.Fields.Inventory_Policy, True) & " WHEN " & EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity & " THEN " & "NULL" & " ELSE " & m_schItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available, True) & " END ", m_schItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available))
        ' The CASE text is not a plain column, so grouping is told to use the raw quantity column
        ' instead.
        casedQuantityField.GroupByExpression = totalQuantityAvailableFld
        lstFields.Add(casedQuantityField)
        ' The warehouse name refers to the outer query's warehouse join, since the subquery itself
        ' selects only from the item table.
        lstFields.Add(SelectField.CreateMatching(m_schWarehouse.Fn(Warehouse.Fields.Warehouse_Name, True)))

        Return lstFields
    End Function

    ''' <summary>
    ''' Decides in ConfigureBuilder_AddFromClause whether the item join is inner (True) or left
    ''' outer (False).
    ''' </summary>
    Protected Overridable ReadOnly Property SerialNumberMustExist() As Boolean
        Get
            Return False
        End Get
    End Property
End Class

''' <summary>
''' Only selects part name as the primary field and equipment name as the secondary field for the
''' base class's projection.
''' </summary>
Public Class ByPartNameWithSerialNumber : Inherits BaseWithSerialNumber
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub
    Protected Overrides ReadOnly Property PrimaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Part_Name
        End Get
    End Property
    Protected Overrides ReadOnly Property SecondaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Equipment_or_Service_Name
        End Get
    End Property
End Class
''' <summary>
''' Same query as ByPartNameWithSerialNumber with the primary and secondary fields swapped.
''' </summary>
Public Class ByEquipmentNameWithSerialNumber : Inherits BaseWithSerialNumber
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub
    Protected Overrides ReadOnly Property PrimaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Equipment_or_Service_Name
        End Get
    End Property
    Protected Overrides ReadOnly Property SecondaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Part_Name
        End Get
    End Property
End Class

''' <summary>
''' Replaces the WHERE clause without calling MyBase, so the base class's conditions are dropped.
''' Only the site and availability filters apply.
''' </summary>
Public MustInherit Class AllTypesBase : Inherits BaseWithSerialNumber
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub
    Protected Overrides Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddWhereClause()

        Me.ConfigureBuilder_AddWhereClause_AddSiteSearch(sqlBuilder)
        sqlBuilder.AddAndClause()
        Me.ConfigureBuilder_AddWhereClause_AddExcludeIndividualEmptyItems(sqlBuilder)

    End Sub
End Class
''' <summary>
''' AllTypesBase filtering, with part name as primary and equipment name as secondary.
''' </summary>
Public Class AllTypesByPartNameWithSerialNumber : Inherits AllTypesBase
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub
    Protected Overrides ReadOnly Property PrimaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Part_Name
        End Get
    End Property
    Protected Overrides ReadOnly Property SecondaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Equipment_or_Service_Name
        End Get
    End Property
End Class
''' <summary>
''' AllTypesBase filtering, with equipment name as primary and part name as secondary.
''' </summary>
Public Class AllTypesByEquipmentNameWithSerialNumber : Inherits AllTypesBase
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub
    Protected Overrides ReadOnly Property PrimaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Equipment_or_Service_Name
        End Get
    End Property
    Protected Overrides ReadOnly Property SecondaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Part_Name
        End Get
    End Property

End Class
''' <summary>
''' Lists one entry per existing item row: the item join becomes inner, the key and data values come
''' from the item, and results sort by serial number.
''' </summary>
Public Class BySerialNumber : Inherits BaseWithSerialNumber
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Protected Overrides ReadOnly Property PrimaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Equipment_or_Service_Name
        End Get
    End Property
    Protected Overrides ReadOnly Property SecondaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Part_Name
        End Get
    End Property
    ''' <summary>
    ''' The key is the item's GUID, not the main record's, so two serial-numbered items under one
    ''' main record become separate entries.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder_BuildFieldList_AddValueKeyField(ByVal lstFields As System.Collections.Generic.List(Of ISelectField))
        lstFields.Add(SelectField.Create(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.GUID), "ValueKEY"))

    End Sub
    ''' <summary>
    ''' DataVALUE is the item's own ID. Serial number and property identifier come straight from the
    ''' item row, with the main record's primary field and the item's main-record GUID added after
    ''' them.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder_BuildFieldList_AddPrimaryField(ByVal lstFields As System.Collections.Generic.List(Of ISelectField))
        'Add Data fields
        lstFields.Add(SelectField.Create(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.Equipment_or_Service_ID), "DataVALUE"))
        lstFields.Add(SelectField.CreateMatching(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.Serial_Number)))
        lstFields.Add(SelectField.CreateMatching(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.Property_Identifier)))
        lstFields.Add(SelectField.CreateMatching(Sch.Fn(PrimaryDataField)))
        lstFields.Add(SelectField.CreateMatching(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.EquipmentServiceMainGUID)))
    End Sub
    ''' <summary>
    ''' The serial number is already projected from FinalBillableItem, so skipping it avoids a
    ''' second column with the same name. The apply's GUID is dropped, and ValueKEY carries the
    ''' FinalBillableItem GUID that the apply correlates on.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder_BuildFieldList_AddApplyFields(ByVal lstFields As System.Collections.Generic.List(Of ISelectField))
        Dim lstApplyFields = Me.ConfigureBuilder_AddApplyClause_BuildFieldList()

        For Each fld In lstApplyFields
            Dim nameAs As String = fld.NameAs

            If nameAs = m_schItem.FnDropdownSerialNumberGuid OrElse nameAs = m_schItem.Fn(EquipmentServiceItem.Fields.Serial_Number) Then
                'already added in the primary builder
            Else
                lstFields.Add(SelectField.CreateMatching("AvailableSerialNumber." & fld.NameAs))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces the inherited sort entirely, ordering only by the item's serial number.
    ''' </summary>
    Protected Overrides Function ConfigureBuilder_BuildSortList() As List(Of SortItem)
        Dim lstSorts As New List(Of SortItem)

        lstSorts.Add(New SortItem(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.Serial_Number)))

        Return lstSorts

    End Function
    ''' <summary>
    ''' Forces the inner item join, so main records without any item row are excluded.
    ''' </summary>
    Protected Overrides ReadOnly Property SerialNumberMustExist() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
''' <summary>
''' Same projection and inner item join as BySerialNumber, but with AllTypesBase's filters, property
''' identifier listed before serial number, and sorting by item ID.
''' </summary>
Public Class AllTypesBySerialNumber : Inherits AllTypesBase
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Protected Overrides ReadOnly Property PrimaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Equipment_or_Service_Name
        End Get
    End Property
    Protected Overrides ReadOnly Property SecondaryDataField() As EquipmentServiceMain.Fields
        Get
            Return EquipmentServiceMain.Fields.Part_Name
        End Get
    End Property
    Protected Overrides Sub ConfigureBuilder_BuildFieldList_AddValueKeyField(ByVal lstFields As System.Collections.Generic.List(Of ISelectField))
        lstFields.Add(SelectField.Create(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.GUID), "ValueKEY"))

    End Sub
    Protected Overrides ReadOnly Property SerialNumberMustExist() As Boolean
        Get
            Return True
        End Get
    End Property
    Protected Overrides Sub ConfigureBuilder_BuildFieldList_AddPrimaryField(ByVal lstFields As System.Collections.Generic.List(Of ISelectField))
        'Add Data fields
        lstFields.Add(SelectField.Create(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.Equipment_or_Service_ID), "DataVALUE"))
        lstFields.Add(SelectField.CreateMatching(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.Property_Identifier)))
        lstFields.Add(SelectField.CreateMatching(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.Serial_Number)))
        lstFields.Add(SelectField.CreateMatching(Sch.Fn(PrimaryDataField)))
        lstFields.Add(SelectField.CreateMatching(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.EquipmentServiceMainGUID)))
    End Sub
    ''' <summary>
    ''' Same skipping rule as BySerialNumber: serial number is already projected, and the key comes
    ''' from FinalBillableItem's GUID.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder_BuildFieldList_AddApplyFields(ByVal lstFields As System.Collections.Generic.List(Of ISelectField))
        Dim lstApplyFields = Me.ConfigureBuilder_AddApplyClause_BuildFieldList()

        For Each fld In lstApplyFields
            Dim nameAs As String = fld.NameAs

            If nameAs = m_schItem.FnDropdownSerialNumberGuid OrElse nameAs = m_schItem.Fn(EquipmentServiceItem.Fields.Serial_Number) Then
                'already added in the primary builder
            Else
                lstFields.Add(SelectField.CreateMatching("AvailableSerialNumber." & fld.NameAs))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sorts by the item's ID instead of by serial number.
    ''' </summary>
    Protected Overrides Function ConfigureBuilder_BuildSortList() As List(Of SortItem)
        Dim lstSorts As New List(Of SortItem)

        lstSorts.Add(New SortItem(Me.FnFinalBillableItem(EquipmentServiceItem.Fields.Equipment_or_Service_ID)))

        Return lstSorts

    End Function
End Class
End Namespace
