' Defines database views over equipment and service records. A summary list and its dynamic
' variant produce one aggregated row per main record and item, and a flat list and its dynamic
' variant produce one row per item. In each class, GetFields builds a DBFieldCollection that maps
' source table columns to view column names, and ViewFields caches that collection in m_DbFields
' the first time it is used. CreateViewSelectQueryText writes the select list from ViewFields and
' then lets a DAOSqlJoin append joins onto the same StringBuilder; the summary views end with a
' GROUP BY built from the same fields. The dynamic summary takes its base costs from the most
' recent pricing history row, chosen by an OUTER APPLY, instead of from the main record.
Option Strict On
Option Explicit On

Imports System.Text
Imports Unique.Datasets.Interfaces
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema

#Region "Views"
    Partial Public Class View

#Region "Summary List"

        Partial Class EquipmentServiceSummaryList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <returns> MetaSchemaProperties </returns>
            ''' <remarks>This method must return each value in the string array ActionClass that corresponds to the main DTC class for which this class will impose field level security</remarks>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                ' The main and item class names are both registered, and each view in this file
                ' that has this method registers the same two names.
                Dim msp As New MetaSchemaProperties()

                Dim strActionClass As String = "EquipmentServiceMain"
                msp.ActionClass.Add(strActionClass)

                strActionClass = "EquipmentServiceItem"
                msp.ActionClass.Add(strActionClass)

                Return msp

            End Function

            ''' <summary>
            ''' Builds the summary view's columns: seven plain columns tagged GroupBy form the
            ''' grouping key, and three computed Decimal columns carry the aggregates. The select
            ''' contains aggregates, so every other column must stay GroupBy for the SQL to be
            ''' valid.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' ViewSchema supplies the Cost, Item, Assigned, Site and Type table objects whose
                ' column names are used here; CreateViewSelectQueryText creates its own instance
                ' for the joins.
                Dim tblSch As New ViewSchema()
                Dim returnValue As New DBFieldCollection()

                ' The main GUID and the item GUID are both grouping columns, so each output row is
                ' one item of one main record. A main record with no items forms a single row with
                ' a NULL item GUID.
                returnValue.Add(tblSch.Cost.DBFieldItem(EquipmentServiceMain.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Item.DBFieldItem(EquipmentServiceItem.Fields.GUID), Fields.EquipmentServiceItemGUID.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Cost.DBFieldItem(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Site.DBFieldItem(Site.Fields.Site), Fields.Site.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Type.DBFieldItem(EquipmentServiceType.Fields.Is_Service_Type), Fields.Is_Service_Type.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Type.DBFieldItem(EquipmentServiceType.Fields.Inventory_Policy), Fields.Inventory_Policy.ToString, DBField.SqlAggregateType.GroupBy)
                ' Total_Quantity_Available is grouped rather than summed, so it is reported once
                ' per item as stored, not multiplied by the number of assignment rows joined to
                ' that item.
                returnValue.Add(tblSch.Item.DBFieldItem(EquipmentServiceItem.Fields.Total_Quantity_Available), Fields.Total_Quantity_Available.ToString, DBField.SqlAggregateType.GroupBy)

                ' Total_Used is passed as a raw SQL expression with an empty table name; its COUNT
                ' and SUM are written inside the expression, so this call gives no aggregate type.
                Dim sql As String = SqlForTotalUsed(tblSch)
                returnValue.Add(New DBField(String.Empty, sql, Fields.Total_Used.ToString, GetType(Decimal)))


                sql = SqlForCost(tblSch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True),
                                 tblSch.Cost.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True),
                                 tblSch)
                ' SqlForCost computes each joined row's cost and the Sum tag adds them across the
                ' group. For example, an item with three assignment rows contributes the total of
                ' three adjusted or default costs.
                returnValue.Add(New DBField(String.Empty, sql, Fields.Total_One_Time_Cost.ToString, GetType(Decimal), Nothing, DBField.SqlAggregateType.Sum))

                sql = SqlForCost(tblSch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True),
                     tblSch.Cost.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True),
                     tblSch)
                returnValue.Add(New DBField(String.Empty, sql, Fields.Total_Recurring_Cost.ToString, GetType(Decimal), Nothing, DBField.SqlAggregateType.Sum))

                Return returnValue

            End Function

            ''' <summary>
            ''' Chooses how usage is counted from the type's Inventory_Policy: policy 0 counts
            ''' assignment rows, and any other policy sums their Quantity. COUNT skips the NULL GUID
            ''' left by an unmatched left join, so an unassigned item gets 0 under policy 0, while
            ''' under other policies SUM over only NULL quantities yields NULL. Example: quantities
            ''' 5 and 2 give 2 under policy 0 and 7 otherwise. Inventory_Policy may appear outside
            ''' an aggregate only because it is a GroupBy column.
            ''' </summary>
            Private Function SqlForTotalUsed(sch As ViewSchema) As String

                Return String.Format("CASE WHEN {0} = {1} THEN 
                    COUNT({2}) 
                    ELSE SUM({3}) END ",
                                       sch.Type.Fn(EquipmentServiceType.Fields.Inventory_Policy),
                             0,
                             sch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID),
                              sch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.Quantity)
                                         )
            End Function

            ''' <summary>
            ''' Builds a per-row cost: the adjusted cost when it is not NULL, otherwise the base
            ''' cost with NULL read as 0. The CASE ends before the * operator, so that result is
            ''' multiplied by the assignment Quantity, with NULL read as 1. Example: adjusted NULL,
            ''' base 50, quantity 3 gives 150; adjusted 40, quantity NULL gives 40. An item with no
            ''' assignment row has both adjusted cost and quantity NULL, so it contributes its base
            ''' cost once.
            ''' </summary>
            Private Function SqlForCost(fnAdjusted As String, fnCost As String, sch As ViewSchema) As String

                Return "CASE WHEN " & fnAdjusted & " IS NULL THEN ISNULL(" & fnCost & ", 0)" &
                                " ELSE " & fnAdjusted & " END " &
                                " * ISNULL(" & sch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True) & ", 1)"
            End Function
#Region "IClsDatabaseView"
            ''' <summary>
            ''' Appends the clauses in SQL order: the select list from ViewFields, then FROM, then
            ''' the joins that DAOSqlJoin writes into the same builder, then GROUP BY from the same
            ''' field list. The join calls must therefore run after FROM is appended and before the
            ''' GROUP BY.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim strSql As New StringBuilder(1024)

                    strSql.Append(CreateSelectClause(ViewFields, databaseType))
                    strSql.Append(FROM)

                    Dim sch As New ViewSchema

                    Dim daoJoin As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(strSql)

                    ' The inner join to the type drops any main record whose type GUID has no
                    ' matching type row. Only this first call passes True; each later join starts
                    ' from a table already in the chain (Cost, then Item) and passes
                    ' includeFirstTable False.
                    daoJoin.AddInnerJoin(sch.Type.TableName, sch.Type.Fn(EquipmentServiceType.Fields.GUID),
                        sch.Cost.TableName, sch.Cost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), True)
                    ' Left outer joins keep main records that have no items, and items that have
                    ' no assignments or no site. The missing columns come back NULL, which
                    ' SqlForCost handles with ISNULL and SqlForTotalUsed handles with COUNT.
                    daoJoin.AddLeftOuterJoin(sch.Cost.TableName, sch.Cost.Fn(EquipmentServiceMain.Fields.GUID),
                                             sch.Item.TableName, sch.Item.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), includeFirstTable:=False)
                    ' Joining assignments yields one row per assignment for each item, which is
                    ' why the item columns are grouped and the costs summed.
                    daoJoin.AddLeftOuterJoin(sch.Item.TableName, sch.Item.Fn(EquipmentServiceItem.Fields.GUID),
                                            sch.Assigned.TableName, sch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), includeFirstTable:=False)

                    ' Site is joined from the item, not the main record, so a row with no item
                    ' also has a NULL site.
                    daoJoin.AddLeftOuterJoin(sch.Item.TableName, sch.Item.Fn(EquipmentServiceItem.Fields.SiteGUID),
                            sch.Site.TableName, sch.Site.Fn(Site.Fields.GUID), includeFirstTable:=False)

                    strSql.Append(CreateGroupByClause(ViewFields, databaseType))

                    Return strSql.ToString()

                End Get
            End Property

            ''' <summary>
            ''' Returns a view column name, prefixed with the view name when includeViewName is
            ''' True; for example, Site becomes EquipmentServiceSummaryList.Site.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.EquipmentServiceSummaryList.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "EquipmentServiceSummaryList." + whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the field collection once and caches it in m_DbFields. Later calls, including
            ''' the select and group-by builders in CreateViewSelectQueryText, get the same
            ''' instance.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks a field up by its enum name, which matches the name it was added under in
            ''' GetFields. Going through ViewFields first makes this work even before anything else
            ''' has built the collection.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.EquipmentServiceSummaryList.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
#End Region

        End Class
#End Region

#Region "Summary Dynamic List"

        Partial Class EquipmentServiceSummaryListDynamic
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <returns> MetaSchemaProperties </returns>
            ''' <remarks>This method must return each value in the string array ActionClass that corresponds to the main DTC class for which this class will impose field level security</remarks>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim msp As New MetaSchemaProperties()

                Dim strActionClass As String = "EquipmentServiceMain"
                msp.ActionClass.Add(strActionClass)

                strActionClass = "EquipmentServiceItem"
                msp.ActionClass.Add(strActionClass)

                Return msp

            End Function

            ''' <summary>
            ''' Uses the same grouping columns as the summary list, keyed by
            ''' EquipmentServiceSummaryList.Fields so both views expose identical column names. The
            ''' differences are in Total_Used and in where the base costs come from.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim tblSch As New ViewSchema()
                Dim returnValue As New DBFieldCollection()

                returnValue.Add(tblSch.Cost.DBFieldItem(EquipmentServiceMain.Fields.GUID), EquipmentServiceSummaryList.Fields.GUID.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Item.DBFieldItem(EquipmentServiceItem.Fields.GUID), EquipmentServiceSummaryList.Fields.EquipmentServiceItemGUID.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Cost.DBFieldItem(EquipmentServiceMain.Fields.Equipment_or_Service_Name), EquipmentServiceSummaryList.Fields.Equipment_Name.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Site.DBFieldItem(Site.Fields.Site), EquipmentServiceSummaryList.Fields.Site.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Type.DBFieldItem(EquipmentServiceType.Fields.Is_Service_Type), EquipmentServiceSummaryList.Fields.Is_Service_Type.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Type.DBFieldItem(EquipmentServiceType.Fields.Inventory_Policy), EquipmentServiceSummaryList.Fields.Inventory_Policy.ToString, DBField.SqlAggregateType.GroupBy)
                returnValue.Add(tblSch.Item.DBFieldItem(EquipmentServiceItem.Fields.Total_Quantity_Available), EquipmentServiceSummaryList.Fields.Total_Quantity_Available.ToString, DBField.SqlAggregateType.GroupBy)

                ' Total_Used here is always a SUM of assignment Quantity whatever the inventory
                ' policy, unlike the CASE built by SqlForTotalUsed in the summary list.
                returnValue.Add(tblSch.Assigned.DBFieldItem(EquipmentServiceAssignedItem.Fields.Quantity), EquipmentServiceSummaryList.Fields.Total_Used.ToString, DBField.SqlAggregateType.Sum, "1")

                ' Base costs come from the pricing history row picked by the OUTER APPLY in
                ' CreateViewSelectQueryText, not from the main record, so these fields are valid
                ' only in a query that includes that apply. With no history row the base cost is
                ' NULL, and SqlForCost turns it into 0.
                Dim sql As String = SqlForCost(tblSch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True),
                                 tblSch.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.One_Time_Cost, True),
                                 tblSch)
                returnValue.Add(New DBField(String.Empty, sql, EquipmentServiceSummaryList.Fields.Total_One_Time_Cost.ToString, GetType(Decimal), Nothing, DBField.SqlAggregateType.Sum))

                sql = SqlForCost(tblSch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True),
                     tblSch.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.Recurring_Cost, True),
                     tblSch)
                returnValue.Add(New DBField(String.Empty, sql, EquipmentServiceSummaryList.Fields.Total_Recurring_Cost.ToString, GetType(Decimal), Nothing, DBField.SqlAggregateType.Sum))

                Return returnValue
            End Function

            ''' <summary>
            ''' Identical to the summary list's SqlForCost; a change to the cost rule has to be made
            ''' in both places to keep the two views consistent.
            ''' </summary>
            Private Function SqlForCost(fnAdjusted As String, fnCost As String, sch As ViewSchema) As String

                Return "CASE WHEN " & fnAdjusted & " IS NULL THEN ISNULL(" & fnCost & ", 0)" &
                                " ELSE " & fnAdjusted & " END " &
                                " * ISNULL(" & sch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True) & ", 1)"
            End Function

#Region "IClsDatabaseView"
            ''' <summary>
            ''' Writes the select list by hand instead of calling CreateSelectClause, so that
            ''' individual fields can be swapped for pricing history columns. It then adds the same
            ''' joins as the summary list, an OUTER APPLY for the latest price, and the GROUP BY.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim strSql As New StringBuilder(1024)

                    Dim sch As New ViewSchema

                    strSql.Append("SELECT ")

                    ' fieldIndex is False only before the first field, so a comma is written
                    ' before every field except the first.
                    Dim fieldIndex = False
                    For Each field In ViewFields
                        If fieldIndex Then
                            strSql.Append(",")
                        End If
                        ' A field whose view name equals the main table's One_Time_Cost or
                        ' Recurring_Cost column name is written as the qualified pricing history
                        ' column instead. Every other field is written by its own SQL builder for
                        ' the given database type.
                        If field.NameInView = sch.Cost.Fn(EquipmentServiceMain.Fields.One_Time_Cost) Then
                            strSql.Append(sch.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.One_Time_Cost, True))
                        ElseIf field.NameInView = sch.Cost.Fn(EquipmentServiceMain.Fields.Recurring_Cost) Then
                            strSql.Append(sch.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.Recurring_Cost, True))
                        Else
                            strSql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If

                        fieldIndex = True
                    Next

                    strSql.Append(FROM)

                    Dim daoJoin As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(strSql)

                    daoJoin.AddInnerJoin(sch.Type.TableName, sch.Type.Fn(EquipmentServiceType.Fields.GUID),
                        sch.Cost.TableName, sch.Cost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), True)
                    daoJoin.AddLeftOuterJoin(sch.Cost.TableName, sch.Cost.Fn(EquipmentServiceMain.Fields.GUID),
                                             sch.Item.TableName, sch.Item.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), includeFirstTable:=False)
                    daoJoin.AddLeftOuterJoin(sch.Item.TableName, sch.Item.Fn(EquipmentServiceItem.Fields.GUID),
                                            sch.Assigned.TableName, sch.Assigned.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), includeFirstTable:=False)

                    daoJoin.AddLeftOuterJoin(sch.Item.TableName, sch.Item.Fn(EquipmentServiceItem.Fields.SiteGUID),
                            sch.Site.TableName, sch.Site.Fn(Site.Fields.GUID), includeFirstTable:=False)

                    ' OUTER APPLY runs the subquery once per joined row and keeps the row even
                    ' when the subquery returns nothing, leaving the pricing columns NULL. TOP 1
                    ' with ORDER BY Cost_Start_Date DESC picks this main record's history row with
                    ' the latest start date. The result is aliased with the history table's own
                    ' name, so the qualified PricingHistory names in the field list resolve to it.
                    ' It must come after the joins, because it refers to the main table, and
                    ' before the GROUP BY.
                    strSql.Append(String.Format(" OUTER APPLY
                            (SELECT TOP 1 {0}.* FROM {1}
                            WHERE {2} = {3}
                                  ORDER BY {4} DESC) 
                                  AS {5}",
                                               sch.PricingHistory.TableName,
                                               sch.PricingHistory.TableName,
                                               sch.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.BillableCostGUID, True),
                                               sch.Cost.Fn(EquipmentServiceMain.Fields.GUID, True),
                                               sch.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.Cost_Start_Date, True),
                                               sch.PricingHistory.TableName))

                    ' GROUP BY is built from the same ViewFields as the select list, so the
                    ' grouping columns match the selected ones.
                    strSql.Append(CreateGroupByClause(ViewFields, databaseType))

                    Return strSql.ToString()

                End Get
            End Property

            ''' <summary>
            ''' Takes the summary list's enum because this view reuses its column names, but the
            ''' prefix is this view's own name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.EquipmentServiceSummaryList.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "EquipmentServiceSummaryListDynamic." + whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.EquipmentServiceSummaryList.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
#End Region

        End Class
#End Region


#Region "Flat List"

        Partial Class EquipmentServiceFlatList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <returns> MetaSchemaProperties </returns>
            ''' <remarks>This method must return each value in the string array ActionClass that corresponds to the main DTC class for which this class will impose field level security</remarks>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim msp As New MetaSchemaProperties()

                Dim strActionClass As String = "EquipmentServiceMain"
                msp.ActionClass.Add(strActionClass)

                strActionClass = "EquipmentServiceItem"
                msp.ActionClass.Add(strActionClass)

                Return msp

            End Function
            ''' <summary>
            ''' Maps fifteen source columns to flat view names with no aggregate type, so the view
            ''' is a plain select with no grouping. It assigns m_DbFields directly as well as
            ''' returning it, so ViewFields stores the same collection again.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim tblSch As New EquipmentServiceMain
                Dim tblType As New EquipmentServiceType
                Dim tblItem As New EquipmentServiceItem
                Dim tblSite As New Site
                Dim tblWarehouse As New Warehouse

                m_DbFields = New DBFieldCollection


                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.GUID), Fields.GUID.ToString)
                m_DbFields.Add(tblType.DBFieldItem(EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fields.Billable_Cost_Type_Name.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.One_Time_Cost), Fields.One_Time_Cost.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Recurring_Cost), Fields.Recurring_Cost.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Part_Number), Fields.Part_Number.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Part_Name), Fields.Part_Name.ToString)
                m_DbFields.Add(tblItem.DBFieldItem(EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString)
                m_DbFields.Add(tblSite.DBFieldItem(Site.Fields.Site), Fields.Site.ToString)
                m_DbFields.Add(tblSite.DBFieldItem(Site.Fields.GUID), Fields.SiteGUID.ToString)
                m_DbFields.Add(tblWarehouse.DBFieldItem(Warehouse.Fields.Warehouse_Name), Fields.Warehouse.ToString)
                m_DbFields.Add(tblType.DBFieldItem(EquipmentServiceType.Fields.Is_Service_Type), Fields.Is_Service_Type.ToString)
                m_DbFields.Add(tblItem.DBFieldItem(EquipmentServiceItem.Fields.Item_Status), Fields.Item_Status.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy), Fields.Vendor_Import_Charge_Billing_Policy.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.System_Charge_Billing_Policy), Fields.System_Charge_Billing_Policy.ToString)

                Return m_DbFields

            End Function

#Region "IClsDatabaseView"
            ''' <summary>
            ''' Builds only the select list, FROM and the joins; there is no GROUP BY because no
            ''' field is aggregated.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim strSql As New StringBuilder(1024)
                    Dim tblSch As New EquipmentServiceMain
                    Dim tblType As New EquipmentServiceType
                    Dim tblItem As New EquipmentServiceItem
                    Dim tblSite As New Site
                    Dim tblWarehouse As New Warehouse

                    ' Uses the shared select builder, unlike the dynamic summary, because no
                    ' column is swapped here.
                    strSql.Append(CreateSelectClause(ViewFields, databaseType))
                    strSql.Append(FROM)

                    Dim daoJoin As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(strSql)

                    '**** FROM
                    ' Inner Join EquipmentServiceMain ON EquipmentServiceMain.EquipmentServiceTypeGUID = EquipmentServiceType.GUID
                    ' Inner Join EquipmentServiceItem ON EquipmentServiceItem.EquipmentServiceMainGUID = EquipmentServiceMain.GUID
                    ' Left Outer Join Site ON EquipmentServiceItem.SiteGUID = Site.GUID
                    ' Left Outer Join Warehouse ON EquipmentServiceItem.WarehouseGUID = Warehouse.GUID

                    daoJoin.AddInnerJoin(tblSch.TableName, tblSch.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID),
                                            tblType.TableName, tblType.Fn(EquipmentServiceType.Fields.GUID), True)
                    ' This join to items is inner, unlike in the summary views, so a main record
                    ' without any item does not appear in the flat list.
                    daoJoin.AddInnerJoin(tblSch.TableName, tblSch.Fn(EquipmentServiceMain.Fields.GUID),
                                            tblItem.TableName, tblItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID))
                    ' Site and warehouse are left joins, so an item with neither still appears,
                    ' with NULL Site, SiteGUID and Warehouse.
                    daoJoin.AddLeftOuterJoin(tblItem.TableName, tblItem.Fn(EquipmentServiceItem.Fields.SiteGUID),
                                            tblSite.TableName, tblSite.Fn(Site.Fields.GUID))
                    daoJoin.AddLeftOuterJoin(tblItem.TableName, tblItem.Fn(EquipmentServiceItem.Fields.WarehouseGUID),
                                            tblWarehouse.TableName, tblWarehouse.Fn(Warehouse.Fields.GUID))

                    Return strSql.ToString()

                End Get
            End Property

            ''' <summary>
            ''' Same naming rule as the summary list's Fn, applied to this view's enum and this
            ''' view's name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.EquipmentServiceFlatList.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "EquipmentServiceFlatList." + whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks the field up by the enum name it was added under in GetFields, building the
            ''' collection first if needed.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.EquipmentServiceFlatList.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
#End Region


        End Class
#End Region

#Region "Flat Dynamic List"

        Partial Class EquipmentServiceFlatListDynamic
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <returns> MetaSchemaProperties </returns>
            ''' <remarks>This method must return each value in the string array ActionClass that corresponds to the main DTC class for which this class will impose field level security</remarks>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim msp As New MetaSchemaProperties()

                Dim strActionClass As String = "EquipmentServiceMain"
                msp.ActionClass.Add(strActionClass)

                strActionClass = "EquipmentServiceItem"
                msp.ActionClass.Add(strActionClass)

                Return msp

            End Function
            ''' <summary>
            ''' Builds the same fifteen columns as the flat list, keyed by
            ''' EquipmentServiceFlatList.Fields so both views use identical column names. Like the
            ''' flat list, it also stores the collection in m_DbFields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim tblSch As New EquipmentServiceMain
                Dim tblType As New EquipmentServiceType
                Dim tblItem As New EquipmentServiceItem
                Dim tblSite As New Site
                Dim tblWarehouse As New Warehouse

                m_DbFields = New DBFieldCollection


                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.GUID), EquipmentServiceFlatList.Fields.GUID.ToString)
                m_DbFields.Add(tblType.DBFieldItem(EquipmentServiceType.Fields.Equipment_Or_Service_Type), EquipmentServiceFlatList.Fields.Billable_Cost_Type_Name.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Equipment_or_Service_Name), EquipmentServiceFlatList.Fields.Equipment_Name.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.One_Time_Cost), EquipmentServiceFlatList.Fields.One_Time_Cost.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Recurring_Cost), EquipmentServiceFlatList.Fields.Recurring_Cost.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Part_Number), EquipmentServiceFlatList.Fields.Part_Number.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Part_Name), EquipmentServiceFlatList.Fields.Part_Name.ToString)
                m_DbFields.Add(tblItem.DBFieldItem(EquipmentServiceItem.Fields.Serial_Number), EquipmentServiceFlatList.Fields.Serial_Number.ToString)
                m_DbFields.Add(tblSite.DBFieldItem(Site.Fields.Site), EquipmentServiceFlatList.Fields.Site.ToString)
                m_DbFields.Add(tblSite.DBFieldItem(Site.Fields.GUID), EquipmentServiceFlatList.Fields.SiteGUID.ToString)
                m_DbFields.Add(tblWarehouse.DBFieldItem(Warehouse.Fields.Warehouse_Name), EquipmentServiceFlatList.Fields.Warehouse.ToString)
                m_DbFields.Add(tblType.DBFieldItem(EquipmentServiceType.Fields.Is_Service_Type), EquipmentServiceFlatList.Fields.Is_Service_Type.ToString)
                m_DbFields.Add(tblItem.DBFieldItem(EquipmentServiceItem.Fields.Item_Status), EquipmentServiceFlatList.Fields.Item_Status.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy), EquipmentServiceFlatList.Fields.Vendor_Import_Charge_Billing_Policy.ToString)
                m_DbFields.Add(tblSch.DBFieldItem(EquipmentServiceMain.Fields.System_Charge_Billing_Policy), EquipmentServiceFlatList.Fields.System_Charge_Billing_Policy.ToString)

                Return m_DbFields
            End Function

        End Class
#End Region

    End Class
#End Region
End Namespace
