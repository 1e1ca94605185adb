' Builds views of equipment and service items whose available stock is below a chosen safety-stock
' level, broken down by warehouse and site. A shared base class writes a three-level query. The
' outer SELECT reads a parenthesised middle query. The middle query joins each item to its type
' and uses OUTER APPLY on an inner query that sums item quantities per warehouse and site. The
' outer WHERE keeps rows where the threshold column exceeds the available total. Subclasses choose
' only the threshold column through SafetyStockField, plus their view name and display key. The
' query text depends on the call order in CreateViewSelectQueryText, because each helper appends
' to the same StringBuilder.
Imports Unique.Utilities
Imports Unique.DTO.View
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.DTO.Table
Imports Unique.CoreBase.Root

Namespace Schema
Partial Public Class View

#Region "Views"

    Partial Public MustInherit Class BaseEquipmentAndServicesBelowSafetyStockLevel
        Implements IClsDatabaseView
        Implements IClsDataDefinition



        ''' <summary>
        ''' The metadata ties these views to the EquipmentServiceMain action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("EquipmentServiceMain")
            Return props
        End Function

#Region "Fields"
        Public Enum Fields
            GUID
            Equipment_or_Service_Name
            Part_Name
            Warehouse_Name
            Site
            SiteGUID
            Medium_Safety_Stock_Level
            Low_Safety_Stock_Level
            Total_Quantity_Available
            Is_Service_Type
            Equipment_Or_Service_Type
        End Enum


        ' Create Fields
        '================================================================================================================
        Private Function GetFields() As DBFieldCollection

            Dim dbFields As New DBFieldCollection

            dbFields.Add(AddField(Fields.GUID, GetType(System.Guid)))
            dbFields.Add(AddField(Fields.Equipment_or_Service_Name, GetType(String)))
            dbFields.Add(AddField(Fields.Part_Name, GetType(String)))
            dbFields.Add(AddField(Fields.Warehouse_Name, GetType(String)))
            dbFields.Add(AddField(Fields.Site, GetType(String)))
            dbFields.Add(AddField(Fields.SiteGUID, GetType(Guid)))
            dbFields.Add(AddField(Fields.Medium_Safety_Stock_Level, GetType(Decimal)))
            dbFields.Add(AddField(Fields.Low_Safety_Stock_Level, GetType(Decimal)))
            dbFields.Add(AddField(Fields.Total_Quantity_Available, GetType(Decimal)))
            dbFields.Add(AddField(Fields.Is_Service_Type, GetType(Boolean)))
            dbFields.Add(AddField(Fields.Equipment_Or_Service_Type, GetType(String)))

            Return dbFields

        End Function
        ''' <summary>
        ''' Source column and alias are both the enum name, with no table name. The outer SELECT
        ''' therefore reads bare column names from the middle derived table, so each enum name must
        ''' equal a column name that the middle query produces. Every call in GetFields keeps the
        ''' default aggregate type, ANY_VALUE.
        ''' </summary>
        Private Function AddField(whichField As Fields, dataType As Type, Optional aggregateType As DBField.SqlAggregateType = DBField.SqlAggregateType.ANY_VALUE) As DBField
            Dim field As New DBField(String.Empty, whichField.ToString, whichField.ToString, dataType)
            field.SqlAggregateTypeValue = aggregateType
            field.IncludeTableNameWhenBuildingTextForDbView = False
            Return field
        End Function

#End Region

#Region "Query"
        ''' <summary>
        ''' The helpers must run in this order, because each one appends to the shared builder. The
        ''' result has the form SELECT fields FROM (middle) AS middle-alias WHERE threshold &gt;
        ''' Total_Quantity_Available.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim str As New System.Text.StringBuilder(1024)
                AddOuterSelectFromClause(str, databaseType)
                CreateMiddleQuery(str)
                AddOuterWhereClause(str)
                Return str.ToString()
            End Get
        End Property

        Private Sub AddOuterSelectFromClause(str As System.Text.StringBuilder, databaseType As DBField.EnumDBType)
            ' Create select clause
            str.Append(CreateSelectClause(ViewFields, databaseType))

            ' Add From Clause
            '=================================================================================================================
            str.Append(FROM)
        End Sub
        ''' <summary>
        ''' Example: with a medium level of 10, a warehouse row totalling 7 passes (10 &gt; 7) and
        ''' one totalling 12 is dropped. A row with no item quantities has a null total, so the
        ''' comparison is not true and the row is excluded. The method is Overridable, so a subclass
        ''' can replace this filter.
        ''' </summary>
        Protected Overridable Sub AddOuterWhereClause(str As System.Text.StringBuilder)
            str.Append(WHERE)
            str.Append(Fn(SafetyStockField))
            str.Append(" > ")
            str.Append(Fn(Fields.Total_Quantity_Available))
        End Sub

        ''' <summary>
        ''' The parentheses and alias turn the middle query into a named derived table, which the
        ''' outer SELECT and WHERE refer to by bare column names.
        ''' </summary>
        Private Sub CreateMiddleQuery(str As System.Text.StringBuilder)
            str.Append("(")
            CreateMiddleQuery_AddSelectFieldList(str)
            CreateMiddleQuery_AddFromClause(str)
            CreateInnerQuery(str)
            str.Append(")")
            str.Append([AS])
            str.Append(mc_middleQueryName)
        End Sub


        ''' <summary>
        ''' The inner join drops any main item that has no matching type row. The OUTER APPLY
        ''' appended later follows this join text.
        ''' </summary>
        Private Sub CreateMiddleQuery_AddFromClause(str As System.Text.StringBuilder)
            Dim aliasServiceType As New EquipmentServiceType
            Dim aliasServiceMain As New EquipmentServiceMain
            str.Append(FROM)
            str.Append(SQLInnerJoin(aliasServiceType.TableName, aliasServiceType.Fn(EquipmentServiceType.Fields.GUID), aliasServiceMain.TableName, aliasServiceMain.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), True))
        End Sub

        ''' <summary>
        ''' Columns from the main and type tables are table-qualified, while per-warehouse columns
        ''' are read through the inner query's alias. The summed quantity is re-aliased so the outer
        ''' query can find it by name.
        ''' </summary>
        Private Sub CreateMiddleQuery_AddSelectFieldList(str As System.Text.StringBuilder)
            Dim aliasServiceType As New EquipmentServiceType
            Dim aliasServiceMain As New EquipmentServiceMain
            Dim aliasServiceItem As New EquipmentServiceItem
            Dim aliasSite As New Site
            Dim aliasWarehouse As New Warehouse

            str.Append([SELECT])

            str.Append(aliasServiceMain.Fn(EquipmentServiceMain.Fields.GUID, True))
            str.Append(",")
            str.Append(aliasServiceMain.Fn(EquipmentServiceMain.Fields.Equipment_or_Service_Name, True))
            str.Append(",")
            str.Append(aliasServiceMain.Fn(EquipmentServiceMain.Fields.Part_Name, True))
            str.Append(",")
            str.Append(mc_innerQueryName)
            str.Append(".")
            str.Append(aliasWarehouse.Fn(Warehouse.Fields.Warehouse_Name))
            str.Append(",")
            str.Append(mc_innerQueryName)
            str.Append(".")
            str.Append(aliasSite.Fn(Site.Fields.Site))
            str.Append(",")
            str.Append(mc_innerQueryName)
            str.Append(".")
            str.Append(aliasServiceItem.Fn(EquipmentServiceItem.Fields.SiteGUID))
            str.Append(",")
            str.Append(aliasServiceMain.Fn(EquipmentServiceMain.Fields.Medium_Safety_Stock_Level, True))
            str.Append(",")
            str.Append(aliasServiceMain.Fn(EquipmentServiceMain.Fields.Low_Safety_Stock_Level, True))
            str.Append(",")
            str.Append(mc_innerQueryName)
            str.Append(".")
            str.Append(aliasServiceItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available))
            str.Append([AS])
            str.Append(aliasServiceItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available))
            str.Append(",")
            str.Append(aliasServiceType.Fn(EquipmentServiceType.Fields.Is_Service_Type, True))
            str.Append(",")
            str.Append(aliasServiceType.Fn(EquipmentServiceType.Fields.Equipment_Or_Service_Type, True))
        End Sub


        ''' <summary>
        ''' OUTER APPLY runs the inner query once for each main row, and it keeps main rows for
        ''' which the inner query returns nothing, filling the inner columns with nulls. An item
        ''' stocked at two warehouses produces two middle rows.
        ''' </summary>
        Private Sub CreateInnerQuery(str As System.Text.StringBuilder)
            str.Append(OUTERAPPLY)
            str.Append("(")
            CreateInnerQuery_AddSelectFieldList(str)
            CreateInnerQuery_AddFrom(str)
            CreateInnerQuery_AddWhere(str)
            CreateInnerQuery_AddGroupBy(str)
            str.Append(CLOSEPAR)
            str.Append([AS])
            str.Append(mc_innerQueryName)
        End Sub
        ''' <summary>
        ''' SUM produces an unnamed column, so the alias is needed for the middle query to reference
        ''' the total.
        ''' </summary>
        Private Sub CreateInnerQuery_AddSelectFieldList(str As System.Text.StringBuilder)
            Dim aliasServiceItem As New EquipmentServiceItem
            Dim aliasSite As New Site
            Dim aliasWarehouse As New Warehouse
            str.Append([SELECT])
            str.Append("SUM(")
            str.Append(aliasServiceItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available, True))
            str.Append(")")
            str.Append([AS])
            str.Append(aliasServiceItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available))
            str.Append(",")
            str.Append(aliasWarehouse.Fn(Warehouse.Fields.Warehouse_Name, True))
            str.Append(",")
            str.Append(aliasSite.Fn(Site.Fields.Site, True))
            str.Append(",")
            str.Append(aliasServiceItem.Fn(EquipmentServiceItem.Fields.SiteGUID, True))

        End Sub
        ''' <summary>
        ''' The GROUP BY repeats exactly the non-aggregated columns of the inner SELECT list. SQL
        ''' requires this, so the two lists must change together.
        ''' </summary>
        Private Sub CreateInnerQuery_AddGroupBy(str As System.Text.StringBuilder)
            Dim aliasServiceItem As New EquipmentServiceItem
            Dim aliasSite As New Site
            Dim aliasWarehouse As New Warehouse
            str.Append(GROUPBY)
            str.Append(aliasWarehouse.Fn(Warehouse.Fields.Warehouse_Name, True))
            str.Append(",")
            str.Append(aliasSite.Fn(Site.Fields.Site, True))
            str.Append(",")
            str.Append(aliasServiceItem.Fn(EquipmentServiceItem.Fields.SiteGUID, True))
        End Sub

        ''' <summary>
        ''' DAOSqlJoin appends to the same builder. Left joins keep stock records that lack a site
        ''' or warehouse; those records are summed in a group with null names.
        ''' </summary>
        Private Sub CreateInnerQuery_AddFrom(str As System.Text.StringBuilder)
            Dim aliasServiceItem As New EquipmentServiceItem
            Dim aliasSite As New Site
            Dim aliasWarehouse As New Warehouse
            str.Append(FROM)
            Dim dao As New DAOSqlJoin(str)
            dao.AddLeftOuterJoin(aliasServiceItem.TableName, aliasServiceItem.Fn(EquipmentServiceItem.Fields.SiteGUID), aliasSite.TableName, aliasSite.Fn(Site.Fields.GUID), True)
            dao.AddLeftOuterJoin(aliasServiceItem.TableName, aliasServiceItem.Fn(EquipmentServiceItem.Fields.WarehouseGUID), aliasWarehouse.TableName, aliasWarehouse.Fn(Warehouse.Fields.GUID))
        End Sub

        ''' <summary>
        ''' This predicate correlates the applied query with the current main row, so only that
        ''' item's stock records are summed.
        ''' </summary>
        Private Sub CreateInnerQuery_AddWhere(str As System.Text.StringBuilder)
            Dim aliasServiceMain As New EquipmentServiceMain
            Dim aliasServiceItem As New EquipmentServiceItem
            str.Append(WHERE)
            str.Append(SQLCompareFieldExpr(aliasServiceMain.Fn(EquipmentServiceMain.Fields.GUID, True), aliasServiceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, True)))
        End Sub
#End Region

        ''' <summary>
        ''' With includeViewName set, the name is prefixed as ViewName.column; otherwise it is the
        ''' bare enum name, which the outer WHERE uses.
        ''' </summary>
        ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
                If (includeViewName) Then
                    Return ViewName & "." & whichField.ToString()
                End If
                Return whichField.ToString
            End Get
        End Property
        ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The field collection is built through ViewFields if needed, and the field is then
        ''' fetched by enum name.
        ''' </summary>
        ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property


        ''' <summary>
        ''' Selects which column the outer WHERE compares against Total_Quantity_Available.
        ''' </summary>
        Protected MustOverride ReadOnly Property SafetyStockField As Fields
        Public MustOverride ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Public MustOverride ReadOnly Property RelatedDisplayKey As String
    End Class


    Partial Public Class EquipmentAndServicesBelowMediumSafetyStock
        Inherits BaseEquipmentAndServicesBelowSafetyStockLevel

        ''' <summary>
        ''' Rows are kept when the medium safety-stock level exceeds the available total.
        ''' </summary>
        Protected Overrides ReadOnly Property SafetyStockField As Fields
            Get
                Return BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.Medium_Safety_Stock_Level
            End Get
        End Property

        Public Overrides ReadOnly Property ViewName As String
            Get
                Return ViewNameShared
            End Get
        End Property


        Public Overrides ReadOnly Property RelatedDisplayKey As String
            Get
                Return "EquipmentAndServiceSafetyStock.List.BelowMediumLevel"
            End Get
        End Property


    End Class


    Partial Public Class EquipmentAndServicesBelowLowSafetyStock
        Inherits BaseEquipmentAndServicesBelowSafetyStockLevel

        ''' <summary>
        ''' Rows are kept when the low safety-stock level exceeds the available total.
        ''' </summary>
        Protected Overrides ReadOnly Property SafetyStockField As Fields
            Get
                Return BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.Low_Safety_Stock_Level
            End Get
        End Property

        Public Overrides ReadOnly Property ViewName As String
            Get
                Return ViewNameShared
            End Get
        End Property


        Public Overrides ReadOnly Property RelatedDisplayKey As String
            Get
                Return "EquipmentAndServiceSafetyStock.List.BelowLowLevel"
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Uses Total_Quantity_Available itself as the threshold column in the base class's outer
    ''' WHERE.
    ''' </summary>
    Public Class EquipmentAndServicesByTotalAvailable
        Inherits BaseEquipmentAndServicesBelowSafetyStockLevel

        Protected Overrides ReadOnly Property SafetyStockField As Fields
            Get
                Return BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.Total_Quantity_Available
            End Get
        End Property

    End Class

#End Region

End Class
End Namespace
