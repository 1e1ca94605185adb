' Defines three nested view classes in the partial View class. Each view builds its list of
' columns once and keeps it in m_DbFields, and writes the SELECT text for its database view.
' EquipmentServiceFlatListDynamic writes its SELECT one column at a time and adds inner joins,
' left outer joins and an OUTER APPLY. The OUTER APPLY replaces the two cost columns with values
' from the newest pricing-history row. EquipmentServiceItemGlobalEdit builds its columns from the
' item, main and type tables and joins them with inner joins. EquipmentServiceAssignedList takes
' its columns from a GetFields overload that is passed an EquipmentServiceBilledOneTime.
Imports Unique.Utilities
Imports Unique.Meta


Namespace Schema


    Partial Public Class View

     #Region ">ClsDatabaseView"

        Partial Class EquipmentServiceFlatListDynamic
            Implements IClsDatabaseView, IClsDataDefinition

         #Region "Column Definition"
            ''' <summary>
            ''' Builds the columns on first access through GetFields and stores them in m_DbFields.
            ''' Later calls return that same collection, so a change made to it lasts for the life
            ''' of this instance. The property serves both the DataFields and ViewFields interface
            ''' members.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Defines the view for easy column referencing.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As EquipmentServiceFlatList.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' With includeViewName True, a field named X gives
                    ' "EquipmentServiceFlatListDynamic.X". Otherwise the result is just "X", the
                    ' enum member name. The enum comes from EquipmentServiceFlatList, so the names
                    ' are only useful if they match this view's column names.
                    If (includeViewName) Then
                        Return "EquipmentServiceFlatListDynamic." & whichField.ToString()
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(whichField As EquipmentServiceFlatList.Fields) As DBField
                Get
                    ' Fills the cache through ViewFields when it is empty, then looks the field up
                    ' by its enum name. The lookup depends on the collection keys being spelled
                    ' the same as the EquipmentServiceFlatList.Fields members.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If

                    Return m_DbFields(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

         #End Region

            ''' <summary>
            ''' Builds the SELECT in three steps. First the columns, in the order of ViewFields.
            ''' Then FROM and the joins, added through DAOSqlJoin. Last, an OUTER APPLY that brings
            ''' in the latest pricing-history row, which the cost columns refer to.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sql As New Text.StringBuilder(1024)

                    Dim esm As New EquipmentServiceMain()
                    Dim est As New EquipmentServiceType()
                    Dim esi As New EquipmentServiceItem()
                    Dim site As New Site()
                    Dim whse As New Warehouse()
                    Dim esph As New EquipmentServicePricingHistory()

                    sql.Append("SELECT ")
                    With Me
                        ' first starts as False, the default for Boolean, and becomes True once
                        ' the first column is written. So a comma goes before every column except
                        ' the first; fields A, B and C give "SELECT A,B,C".
                        Dim first As Boolean

                        For Each field As DBField In .ViewFields
                            If (first) Then
                                sql.Append(",")
                            End If
                            ' Compares each view column name with the main table's unqualified
                            ' One_Time_Cost and Recurring_Cost names. On a match, the
                            ' pricing-history column, prefixed with the history table name, is
                            ' appended as it is and does not go through
                            ' BuildFieldAsNameInViewFieldForSqlQuery. That prefix works only
                            ' because the OUTER APPLY below is aliased with the history table
                            ' name.
                            If (field.NameInView = esm.Fn(EquipmentServiceMain.Fields.One_Time_Cost, False)) Then
                                ' if this is One Time Cost field, then we want to replace this field with the value from the Pricing History Table rather than the Equipment Service Table
                                sql.Append(esph.Fn(EquipmentServicePricingHistory.Fields.One_Time_Cost, True))

                            ElseIf (field.NameInView = esm.Fn(EquipmentServiceMain.Fields.Recurring_Cost, False)) Then
                                ' if this is Recurring Cost field, then we want to replace this field with the value from the Pricing History Table rather than the Equipment Service Table
                                sql.Append(esph.Fn(EquipmentServicePricingHistory.Fields.Recurring_Cost, True))
                            Else

                                ' Every other column is written by the field itself for the given
                                ' databaseType, under its NameInView.
                                sql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))

                            End If
                            first = True
                        Next
                    End With

                    ' build joins
                    sql.Append(FROM)
                    ' The join helper is given the builder that already holds the SELECT list and
                    ' FROM. The joins are added in this order: main to type and main to item as
                    ' inner joins, then item to site and item to warehouse as left outer joins.
                    ' Because of the outer joins, items with no site or no warehouse are still
                    ' returned. Only the first join passes True as its fifth argument, the same as
                    ' the first join in EquipmentServiceItemGlobalEdit.
                    Dim join1 As New CoreBase.Root.DAOCore.DAOSqlJoin(sql)
                    join1.AddInnerJoin(esm.TableName, esm.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), est.TableName, est.Fn(EquipmentServiceType.Fields.GUID, False), True, Nothing, False)
                    join1.AddInnerJoin(esm.TableName, esm.Fn(EquipmentServiceMain.Fields.GUID, False), esi.TableName, esi.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), False, Nothing, False)
                    join1.AddLeftOuterJoin(esi.TableName, esi.Fn(EquipmentServiceItem.Fields.SiteGUID, False), site.TableName, site.Fn(Site.Fields.GUID, False), False, Nothing, False)
                    join1.AddLeftOuterJoin(esi.TableName, esi.Fn(EquipmentServiceItem.Fields.WarehouseGUID, False), whse.TableName, whse.Fn(Warehouse.Fields.GUID, False), False, Nothing, False)

                    ' For each row, the OUTER APPLY picks the one pricing-history row whose
                    ' BillableCostGUID equals the main GUID and whose Cost_Start_Date is the
                    ' latest. The subquery's alias is the history table name, so the qualified
                    ' cost columns chosen above read from this row. If a main row has no history,
                    ' the row is kept and both cost columns are null. OUTER APPLY is SQL Server
                    ' syntax.
                    sql.Append(String.Format(" OUTER APPLY
                            (SELECT TOP 1 {0}.* FROM {1}
                            WHERE {2} = {3}
                                  ORDER BY {4} DESC) 
                                  AS {5}", esph.TableName, esph.TableName, esph.Fn(EquipmentServicePricingHistory.Fields.BillableCostGUID, True), esm.Fn(EquipmentServiceMain.Fields.GUID, True), esph.Fn(EquipmentServicePricingHistory.Fields.Cost_Start_Date, True), esph.TableName))

                    Return sql.ToString
                End Get
            End Property
        End Class

        Partial Class EquipmentServiceItemGlobalEdit
            Implements IClsDatabaseView, IClsDataDefinition


         #Region "Data Definition"

            ''' <summary>
            ''' Lists EquipmentServiceMain and EquipmentServiceItem as the action classes for this
            ''' view's meta schema properties.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim myProps As New Meta.DBSchema.MetaSchemaProperties
                myProps.ActionClass.Add("EquipmentServiceMain")
                myProps.ActionClass.Add("EquipmentServiceItem")
                Return myProps
            End Function

         #Region "Column Definition"

            ''' <summary>
            ''' The order of the fields added here becomes the column order of the SELECT that
            ''' CreateSelectClause writes. Fields are added in two ways: a new DBField built from a
            ''' table name and column name, or an existing EquipmentServiceItem column passed in
            ''' with a view column name. Every column comes from the item, main or type table, and
            ''' these are the three tables CreateViewSelectQueryText joins.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim mainService As New EquipmentServiceMain
                Dim serviceType As New EquipmentServiceType
                Dim serviceItem As New EquipmentServiceItem

                Dim fields As New DBFieldCollection


                fields.Add(New DBField(serviceItem.TableName, serviceItem.Fn(EquipmentServiceItem.Fields.GUID, False), EquipmentServiceItemGlobalEdit.Fields.GUID.ToString, GetType(System.Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))


                fields.Add(New DBField(mainService.TableName, mainService.Fn(EquipmentServiceMain.Fields.Equipment_or_Service_Name, False), EquipmentServiceItemGlobalEdit.Fields.Equipment_or_Service_Name.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                fields.Add(New DBField(serviceType.TableName, serviceType.Fn(EquipmentServiceType.Fields.Equipment_Or_Service_Type, False), EquipmentServiceItemGlobalEdit.Fields.Equipment_Or_Service_Type.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                ' Inventory_Policy is held as a Byte. It is given the dropdown manager from
                ' EquipmentServiceType so the stored number can be shown and edited as a list of
                ' choices.
                Dim fld As New DBField(serviceType.TableName, serviceType.Fn(EquipmentServiceType.Fields.Inventory_Policy, False), True, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing)
                fld.DropdownManager = EquipmentServiceType.DropdownManagerForInventoryPolicy()
                fields.Add(fld)
                fields.Add(serviceItem(EquipmentServiceItem.Fields.WarehouseGUID), EquipmentServiceItemGlobalEdit.Fields.WarehouseGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

                ' Adds the relationship from EquipmentServiceMain.GUIDRelationship to the item's
                ' link column. This ties each item to its main billable cost record.
                fields.Add(New DBField(serviceItem.TableName, serviceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), True, GetType(Guid), 0, DbFieldDefault.NoDefault, EquipmentServiceMain.GUIDRelationship(), Nothing, DBField.SqlAggregateType.None, "Identifies the Billable Cost.", False, Nothing, False, Nothing, Nothing))

                ' The main record and the item both have a VendorGUID column. The item's copy is
                ' added under the view name Item_Vendor so the two do not share one column name.
                fields.Add(New DBField(mainService.TableName, mainService.Fn(EquipmentServiceMain.Fields.VendorGUID, False), False, GetType(Guid), 0, DbFieldDefault.NoDefault, Vendor.GUIDRelationship(), Nothing, DBField.SqlAggregateType.None, "Identifies the Vendor for the Item selected.", False, Nothing, False, Nothing, Nothing))
                fields.Add(serviceItem(EquipmentServiceItem.Fields.VendorGUID), EquipmentServiceItemGlobalEdit.Fields.Item_Vendor.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

                fields.Add(New DBField(serviceItem.TableName, serviceItem.Fn(EquipmentServiceItem.Fields.Serial_Number, False), False, GetType(String), 40, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))

                fields.Add(serviceItem(EquipmentServiceItem.Fields.Purchase_Order_Number), EquipmentServiceItemGlobalEdit.Fields.Purchase_Order_Number.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                ' SiteGUID is given a relationship from Site.GUIDRelationship, with Nothing and
                ' False as arguments.
                fields.Add(New DBField(serviceItem.TableName, serviceItem.Fn(EquipmentServiceItem.Fields.SiteGUID, False), False, GetType(Guid), 0, DbFieldDefault.NoDefault, Site.GUIDRelationship(Nothing, False), Nothing, DBField.SqlAggregateType.None, "Identifies the Site for the Billable Cost.", False, Nothing, False, Nothing, Nothing))
                ' Item_Status is stored as a Byte, and its dropdown manager from
                ' EquipmentServiceItem turns the value into a list of status choices.
                Dim fld2 As New DBField(serviceItem.TableName, serviceItem.Fn(EquipmentServiceItem.Fields.Item_Status, False), True, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing)
                fld2.DropdownManager = EquipmentServiceItem.DropdownManagerForItemStatusType()
                fields.Add(fld2)

                fields.Add(New DBField(serviceItem.TableName, serviceItem.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available, False), False, GetType(Decimal), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))

                fields.Add(New DBField(serviceType.TableName, serviceType.Fn(EquipmentServiceType.Fields.Is_Service_Type, False), True, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Type of Service given for Services provided.", False, Nothing, False, Nothing, Nothing))

                ' Rack, Shelf and Bin, and the four Item_Information columns below them, reuse the
                ' item table's own definitions under matching view names.
                fields.Add(serviceItem(EquipmentServiceItem.Fields.Rack), EquipmentServiceItemGlobalEdit.Fields.Rack.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                fields.Add(serviceItem(EquipmentServiceItem.Fields.Shelf), EquipmentServiceItemGlobalEdit.Fields.Shelf.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                fields.Add(serviceItem(EquipmentServiceItem.Fields.Bin), EquipmentServiceItemGlobalEdit.Fields.Bin.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

                fields.Add(serviceItem(EquipmentServiceItem.Fields.Item_Information_1), EquipmentServiceItemGlobalEdit.Fields.Item_Information_1.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                fields.Add(serviceItem(EquipmentServiceItem.Fields.Item_Information_2), EquipmentServiceItemGlobalEdit.Fields.Item_Information_2.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                fields.Add(serviceItem(EquipmentServiceItem.Fields.Item_Information_3), EquipmentServiceItemGlobalEdit.Fields.Item_Information_3.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                fields.Add(serviceItem(EquipmentServiceItem.Fields.Item_Information_4), EquipmentServiceItemGlobalEdit.Fields.Item_Information_4.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

                Return fields

            End Function

         #End Region

            ''' <summary>
            ''' Lets CreateSelectClause write the column list from ViewFields. It then adds an inner
            ''' join from item to main and an inner join from main to type. With inner joins, an
            ''' item is left out if it has no main record, or if its main record has no type. Only
            ''' the first join passes True as its fifth argument.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim mainService As New EquipmentServiceMain
                    Dim serviceType As New EquipmentServiceType
                    Dim serviceItem As New EquipmentServiceItem

                    Dim sql As New Text.StringBuilder(1024)

                    sql.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                    sql.Append(FROM)

                    sql.Append(ADOMod.SQLInnerJoin(serviceItem.TableName, serviceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), mainService.TableName, mainService.Fn(EquipmentServiceMain.Fields.GUID, False), True, Nothing, False))

                    sql.Append(ADOMod.SQLInnerJoin(mainService.TableName, mainService.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), serviceType.TableName, serviceType.Fn(EquipmentServiceType.Fields.GUID, False), False, Nothing, False))

                    Return sql.ToString
                End Get
            End Property


#Region "Column Definition"
            ''' <summary>
            ''' Same lazy cache as the other view: GetFields runs on the first access, and the
            ''' stored collection is returned after that.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Defines the view for easy column referencing.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' With includeViewName True, the Rack member gives
                    ' "EquipmentServiceItemGlobalEdit.Rack". Otherwise it gives just "Rack".
                    If (includeViewName) Then
                        Return "EquipmentServiceItemGlobalEdit." & whichField.ToString()
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Fills the cache first if needed, then looks the column up by its enum name. This
            ''' works because GetFields adds most columns under names taken from the same Fields
            ''' members.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If

                    Return m_DbFields(whichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Returns the shared view name, so instances and shared code refer to the same view.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region

         #End Region

        End Class


        Partial Class EquipmentServiceAssignedList
            Implements IClsDatabaseView, IClsDataDefinition


         #Region "Data Definition"

            ''' <summary>
            ''' Lists the same two action classes as EquipmentServiceItemGlobalEdit:
            ''' EquipmentServiceMain and EquipmentServiceItem.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim myProps As New Meta.DBSchema.MetaSchemaProperties
                myProps.ActionClass.Add("EquipmentServiceMain")
                myProps.ActionClass.Add("EquipmentServiceItem")
                Return myProps
            End Function

         #Region "Column Definition"

            ''' <summary>
            ''' Takes its column list from the GetFields overload that accepts an
            ''' EquipmentServiceBilledOneTime, here passed a new default instance. ViewFields can
            ''' then cache the result like the other views.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Return GetFields(New EquipmentServiceBilledOneTime)
            End Function

         #End Region

         #End Region

        End Class


     #End Region

    End Class

End Namespace
