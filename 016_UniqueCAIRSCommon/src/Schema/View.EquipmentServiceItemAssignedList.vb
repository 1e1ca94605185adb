Imports Unique.Utilities
Imports Unique.Utilities.DBFieldDisplayValue

Namespace Schema

    Partial Public Class View
        ''' <summary>
        ''' Contains the fields from the equipment and service main table and the fields 
        ''' from the equipment and service item table. This cannot be a combo view. Assigned 
        ''' consist of field from the assigned table. If the combination of master and item 
        ''' correspond to a row in the assigned table the value is Yes otherwise No. 
        ''' <para>Key Fields: MasterGUID, ItemGUID</para>
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class EquipmentServiceItemAssignedList
            Implements IClsDatabaseView, IClsDataDefinition


            ''' <summary>
            ''' Fields that appear in the view but are not in the table used to build the view. 
            ''' </summary>
            ''' <remarks></remarks>
            Public Enum AdditionalFields

                ''' <summary>
                ''' Cost to be applied for the one time fee for this assigned item.
                ''' </summary>
                ''' <remarks></remarks>
                One_Time_Cost

                ''' <summary>
                ''' Cost to be applied for one reocurring fee. This cost is usally applied on a monthly basis.
                ''' </summary>
                ''' <remarks></remarks>
                Recurring_Cost
                ''' <summary>
                ''' The one time cost to be applied for an assigned item. It is the Cost times the quantity.
                ''' </summary>
                ''' <remarks></remarks>
                Total_One_Time_Cost

                ''' <summary>
                ''' The recurring cost to be applied for an assigned item. It is the Cost times the quantity.
                ''' </summary>
                ''' <remarks></remarks>
                Total_Recurring_Cost

                Site_Name

                ''' <summary>
                ''' Filled from the main table's type GUID and related to the equipment service type
                ''' by GUID. GetFields places it first in the field list.
                ''' </summary>
                EquipmentServiceTypeGUID
                ''' <summary>
                ''' GUID corresponding to an item. 
                ''' </summary>
                ''' <remarks></remarks>
                EquipmentServiceMainGUID
                ''' <summary>
                ''' The name of a part like Router
                ''' </summary>
                ''' <remarks></remarks>
                PartNameGUID

                ''' <summary>
                ''' A unique number used to identify a part.
                ''' </summary>
                ''' <remarks></remarks>
                Part_Number
                ''' <summary>
                ''' GUID, used in this cae to relate to the site of a part.
                ''' </summary>
                ''' <remarks></remarks>
                SiteGUID
                ''' <summary>
                ''' The date the last bill for a part was sent out.
                ''' </summary>
                ''' <remarks></remarks>
                Last_Recurring_Bill_Date
                ''' <summary>
                ''' Indicates if the cost for part can be adjusted in the ICBM.
                ''' </summary>
                ''' <remarks></remarks>
                Allow_Cost_Adjustment
                ''' <summary>
                ''' Indicates is the cost for a part is known.
                ''' </summary>
                ''' <remarks></remarks>
                Is_Service_Type

                ''' <summary>
                ''' Inventory_Policy, Return_Policy, Is_Service_Type and Allow_Cost_Adjustment are
                ''' read from the equipment service type table, not from the item or main table.
                ''' </summary>
                Inventory_Policy
                ''' <summary>
                ''' Defines what to do with a part.
                ''' </summary>
                ''' <remarks></remarks>
                Return_Policy
                ''' <summary>
                ''' Serial_Number and Property_Identifier come from the item table.
                ''' TypeOfServiceGUID comes from the main table.
                ''' </summary>
                Serial_Number
                Property_Identifier
                TypeOfServiceGUID
                ''' <summary>
                ''' GUID identifying a row in the billed one time table.
                ''' </summary>
                ''' <remarks></remarks>
                BilledHistoryGUID
                ''' <summary>
                ''' Each Default_ policy and DefaultTypeOfServiceGUID is read from the type table,
                ''' and each policy without the prefix from the main table, so a view row carries
                ''' both values side by side.
                ''' </summary>
                Default_Zero_Cost_Billing_Policy
                Zero_Cost_Billing_Policy
                DefaultTypeOfServiceGUID
                Default_System_Charge_Billing_Policy
                System_Charge_Billing_Policy
                Default_Vendor_Import_Charge_Billing_Policy
                Vendor_Import_Charge_Billing_Policy
                BILLABLE_ITEM_NAME
                BILLABLE_COST_TYPE_NAME
                BILLABLE_ITEM_GUID
                ''' <summary>
                ''' The billable cost's part name, which the assignment screens show as its unit.
                ''' </summary>
                BILLABLE_COST_UNIT_OF_MEASURE
                ''' <summary>
                ''' Working columns of the package-to-assignment screens (the original vendor media
                ''' import file, the system assignment type, the contract and configuration lines,
                ''' the sample and selection flags, the selected dropdown entry and the item's
                ''' inventory policy). No joined table holds them, so the view gives NULL; the
                ''' rows a screen adds fill them.
                ''' </summary>
                OriginalImportVendorMediaFileGUID
                SystemAssignmentType
                ContractLineGuid
                ConfigLineGuid
                sampleContractLineItem
                ItemSelected
                cmbItemSelected
                InvPolicy_Item
                ''' <summary>The assigned table's ProratedCost column (it comes in with the table's columns).</summary>
                ProratedCost
            End Enum

            ''' <summary>
            ''' Field list for this view. ViewFields builds it on first use and reuses it for the
            ''' life of the instance.
            ''' </summary>
            Private m_DbFields As DBFieldCollection

            ''' <summary>
            ''' See View MetaProperties
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                ' Registers the main and item schema objects as the action classes of this view.
                Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
                objMetaProperties.ActionClass.Add(EquipmentServiceMain.ObjectGuidId)
                objMetaProperties.ActionClass.Add(EquipmentServiceItem.ObjectGuidId)
                Return objMetaProperties
            End Function

            ''' <summary>
            ''' See View Query
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances are used only for their table and field names.
                    Dim objEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem()
                    Dim objEquipmentServiceMain As New EquipmentServiceMain()
                    Dim objEquipmentServiceItem As New EquipmentServiceItem
                    Dim objEquipmentServiceType As New EquipmentServiceType
                    Dim objBilledOneTime As New EquipmentServiceBilledOneTime
                    Dim objDbLastBilled As New EquipmentServiceItemLastBilledList
                    Dim strView As New System.Text.StringBuilder()
                    strView.Append("SELECT ")

                    Dim dbFieldItem As DBField
                    ' Assigned table fields are skipped here because the assigned table's columns
                    ' are selected through .* after the loop. Only the extra fields are written
                    ' one by one.
                    For Each dbFieldItem In Me.ViewFields
                        If (objEquipmentServiceAssignedItem.DBFields.Contains(dbFieldItem.NameInView) = False) Then
                            ' The four cost columns have no source column, so each gets a computed
                            ' expression picked by its view name. Any other extra field is written
                            ' from its own definition.
                            If (dbFieldItem.NameInView = Me.FnAdditional(AdditionalFields.One_Time_Cost)) Then
                                strView.Append(CostFieldQueryText(dbFieldItem.NameInView, objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True), objEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True)))
                            ElseIf (dbFieldItem.NameInView = Me.FnAdditional(AdditionalFields.Recurring_Cost)) Then
                                strView.Append(CostFieldQueryText(dbFieldItem.NameInView, objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True), objEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True)))
                            ElseIf (dbFieldItem.NameInView = Me.FnAdditional(AdditionalFields.Total_One_Time_Cost)) Then
                                ' Totals multiply the resolved cost by the assigned Quantity. For
                                ' example, a resolved cost of 25 and a Quantity of 4 give 100.
                                strView.Append(TotalCostFieldQueryText(dbFieldItem.NameInView, objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True), objEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True)))
                            ElseIf (dbFieldItem.NameInView = Me.FnAdditional(AdditionalFields.Total_Recurring_Cost)) Then
                                strView.Append(TotalCostFieldQueryText(dbFieldItem.NameInView, objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True), objEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True)))
                            Else
                                strView.Append(dbFieldItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            End If
                            ' Every written field is followed by a comma. The .* appended after
                            ' the loop always closes the list, so no trailing comma is left, even
                            ' when nothing is written.
                            strView.Append(",")
                        End If
                    Next
                    strView.Append(objEquipmentServiceAssignedItem.TableName)
                    strView.Append(".*")
                    ' The inner joins run type, main, item, assigned, and each joins onto a table
                    ' already named. An item appears only when it has a row in the assigned table.
                    strView.Append(FROM)
                    strView.Append(ADOMod.SQLInnerJoin(objEquipmentServiceType.TableName, objEquipmentServiceType.Fn(EquipmentServiceType.Fields.GUID), objEquipmentServiceMain.TableName, objEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), True))
                    strView.Append(ADOMod.SQLInnerJoin(objEquipmentServiceMain.TableName, objEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.GUID), objEquipmentServiceItem.TableName, objEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID)))
                    strView.Append(ADOMod.SQLInnerJoin(objEquipmentServiceItem.TableName, objEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.GUID), objEquipmentServiceAssignedItem.TableName, objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)))

                    ' Left outer joins keep assigned rows that have no last-bill or billed
                    ' one-time row, and those rows get null for Last_Recurring_Bill_Date and
                    ' BilledHistoryGUID. An assigned row with several billed one-time rows appears
                    ' once per billed row.
                    strView.Append(ADOMod.SQLLeftOuterJoin(objEquipmentServiceAssignedItem.TableName, objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID), objDbLastBilled.ViewName, objDbLastBilled.Fn(EquipmentServiceItemLastBilledList.Fields.GUID)))
                    strView.Append(ADOMod.SQLLeftOuterJoin(objEquipmentServiceAssignedItem.TableName, objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID), objBilledOneTime.TableName, objBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID)))
                    Return strView.ToString
                End Get
            End Property
            ''' <summary>
            ''' The method used to buid resolved cost field for this view.
            ''' </summary>
            ''' <param name="costFieldName">A name as it should appear in the assigned list view. It is also used as the alias.</param>
            ''' <param name="adjustedCostName">The adjected cost</param>
            ''' <param name="billableCostFieldName">The billable cost name as it is in the part table</param>
            ''' <returns> e.g. (CASE WHEN Adjusted_One_Time_Cost IS NULL OR Adjusted_One_Time_Cost &lt; 0 THEN Part_Table.One_Time_Cost
            ''' ELSE Adjusted_One_Time_Cost END) as costFieldName
            ''' </returns>
            ''' <remarks></remarks>
            Friend Shared Function CostFieldQueryText(ByVal costFieldName As String, ByVal adjustedCostName As String, ByVal billableCostFieldName As String) As String
                ' The alias is the view column name, so it must equal the name tested in the
                ' select loop.
                Return View.EquipmentServiceUtil.ResolvedCostExpression(billableCostFieldName, adjustedCostName) & [AS] & costFieldName
            End Function
            ''' <summary>
            ''' Uses the same resolved cost as CostFieldQueryText, multiplied by the table-qualified
            ''' assigned Quantity and aliased with the view column name. A null Quantity makes the
            ''' total null.
            ''' </summary>
            Friend Shared Function TotalCostFieldQueryText(ByVal costFieldName As String, ByVal adjustedCostName As String, ByVal billableCostFieldName As String) As String
                Dim objEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem()
                Return View.EquipmentServiceUtil.ResolvedCostExpression(billableCostFieldName, adjustedCostName) & " * " & objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True) & [AS] & costFieldName
            End Function
            ''' <summary>
            ''' GUID of an inventory item.
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As EquipmentServiceAssignedItem.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Assigned table fields keep their own names in this view because they come
                    ' through .*, so the assigned table's field enum doubles as this view's field
                    ' names.
                    If (includeViewName) Then
                        Return ViewName & "." & whichField.ToString
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property
            ''' <summary>
            ''' See View Fields
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Private Function GetFields() As DBFieldCollection
                Dim objEquipServiceAssignedItem As New EquipmentServiceAssignedItem()
                Dim objEquipmentServiceMain As New EquipmentServiceMain()
                Dim objEquipmentServiceItem As New EquipmentServiceItem()
                Dim objEquipmentServiceType As New EquipmentServiceType
                Dim objBilledOneTime As New EquipmentServiceBilledOneTime
                Dim objDbLastBilled As New EquipmentServiceItemLastBilledList
                Dim dbDisplayField As DBField
                Dim dbFields As DBFieldCollection

                ' The view's fields start from the assigned table's fields. The select query
                ' relies on those names to know which columns .* already covers.
                dbFields = objEquipServiceAssignedItem.DBFields
                dbDisplayField = objEquipmentServiceType(EquipmentServiceType.Fields.Allow_Cost_Adjustment)
                ' NameInView must be the enum name, since FnAdditional and AdditionalViewFieldItem
                ' look fields up by that name.
                dbDisplayField.NameInView = AdditionalFields.Allow_Cost_Adjustment.ToString
                ' Insert at 0 puts each field in front of the previous one. The final order is
                ' EquipmentServiceTypeGUID, Inventory_Policy, Return_Policy, Is_Service_Type,
                ' Allow_Cost_Adjustment, then the assigned fields.
                dbFields.Insert(0, dbDisplayField)
                dbDisplayField = objEquipmentServiceType(EquipmentServiceType.Fields.Is_Service_Type)
                dbDisplayField.NameInView = AdditionalFields.Is_Service_Type.ToString
                dbFields.Insert(0, dbDisplayField)
                dbDisplayField = objEquipmentServiceType(EquipmentServiceType.Fields.Return_Policy)
                dbDisplayField.NameInView = AdditionalFields.Return_Policy.ToString
                dbFields.Insert(0, dbDisplayField)
                dbDisplayField = objEquipmentServiceType(EquipmentServiceType.Fields.Inventory_Policy)
                dbDisplayField.NameInView = AdditionalFields.Inventory_Policy.ToString
                dbFields.Insert(0, dbDisplayField)

                dbDisplayField = objEquipmentServiceMain(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
                dbDisplayField.NameInView = AdditionalFields.EquipmentServiceTypeGUID.ToString
                dbDisplayField.Relationship = EquipmentServiceType.GUIDRelationship("")
                dbFields.Insert(0, dbDisplayField)

                ' These cost fields have no table or source column. Their SQL comes only from the
                ' matching branches in CreateViewSelectQueryText, so a new computed field needs a
                ' branch there too.
                dbFields.Add(New DBField(String.Empty, String.Empty, AdditionalFields.One_Time_Cost.ToString, GetType(Decimal)))
                dbFields.Add(New DBField(String.Empty, String.Empty, AdditionalFields.Recurring_Cost.ToString, GetType(Decimal)))
                dbFields.Add(New DBField(String.Empty, String.Empty, AdditionalFields.Total_One_Time_Cost.ToString, GetType(Decimal)))
                dbFields.Add(New DBField(String.Empty, String.Empty, AdditionalFields.Total_Recurring_Cost.ToString, GetType(Decimal)))

                ' The item table's main GUID column is exposed under two view names,
                ' EquipmentServiceMainGUID and PartNameGUID, so both columns always hold the same
                ' value.
                dbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), AdditionalFields.EquipmentServiceMainGUID.ToString)
                Dim objdbEquipmentServiceItem As New EquipmentServiceItem()
                dbFields.Add(objdbEquipmentServiceItem(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), AdditionalFields.PartNameGUID.ToString)

                dbDisplayField = objEquipmentServiceItem(EquipmentServiceItem.Fields.SiteGUID)
                dbDisplayField.NameInView = AdditionalFields.SiteGUID.ToString
                dbDisplayField.Relationship = Site.GUIDRelationship(Nothing, True)
                dbFields.Add(dbDisplayField)
                dbFields.Add(objBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), AdditionalFields.BilledHistoryGUID.ToString())
                ' Taken from the last-billed view that is left-joined in the query. TableName
                ' points the column at that view, PermName keeps its name there, and NameInView
                ' renames it to Last_Recurring_Bill_Date.
                dbDisplayField = objDbLastBilled.ViewFieldItem(EquipmentServiceItemLastBilledList.Fields.Last_Bill_Date)
                dbDisplayField.TableName = objDbLastBilled.ViewName
                dbDisplayField.PermName = dbDisplayField.NameInView
                dbDisplayField.NameInView = FnAdditional(AdditionalFields.Last_Recurring_Bill_Date)
                ' Aggregate None so the date is selected as a plain column.
                dbDisplayField.SqlAggregateTypeValue = DBField.SqlAggregateType.None
                dbFields.Add(dbDisplayField)
                dbFields.Add(objEquipmentServiceMain(EquipmentServiceMain.Fields.TypeOfServiceGUID), AdditionalFields.TypeOfServiceGUID.ToString)
                dbFields.Add(objEquipmentServiceType(EquipmentServiceType.Fields.DefaultTypeOfServiceGUID), AdditionalFields.DefaultTypeOfServiceGUID.ToString())
                dbFields.Add(objEquipmentServiceMain(EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy), AdditionalFields.Zero_Cost_Billing_Policy.ToString(), DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceType(EquipmentServiceType.Fields.Default_Zero_Cost_Billing_Policy), AdditionalFields.Default_Zero_Cost_Billing_Policy.ToString(), DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceMain(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy), AdditionalFields.Vendor_Import_Charge_Billing_Policy.ToString(), DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceMain(EquipmentServiceMain.Fields.System_Charge_Billing_Policy), AdditionalFields.System_Charge_Billing_Policy.ToString(), DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceType(EquipmentServiceType.Fields.Default_Vendor_Import_Charge_Billing_Policy), AdditionalFields.Default_Vendor_Import_Charge_Billing_Policy.ToString(), DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceType(EquipmentServiceType.Fields.Default_System_Charge_Billing_Policy), AdditionalFields.Default_System_Charge_Billing_Policy.ToString(), DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Serial_Number), AdditionalFields.Serial_Number.ToString, DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Property_Identifier), AdditionalFields.Property_Identifier.ToString, DBField.SqlAggregateType.None, Nothing)
                ' The billable item's name and its type's name, read from the main and type rows the query already joins.
                dbFields.Add(objEquipmentServiceMain(EquipmentServiceMain.Fields.Equipment_or_Service_Name), AdditionalFields.BILLABLE_ITEM_NAME.ToString, DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceType(EquipmentServiceType.Fields.Equipment_Or_Service_Type), AdditionalFields.BILLABLE_COST_TYPE_NAME.ToString, DBField.SqlAggregateType.None, Nothing)
                ' The item row's GUID under the name the assignment screens use (as PartNameGUID repeats the main GUID above).
                dbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.GUID), AdditionalFields.BILLABLE_ITEM_GUID.ToString, DBField.SqlAggregateType.None, Nothing)
                dbFields.Add(objEquipmentServiceMain(EquipmentServiceMain.Fields.Part_Name), AdditionalFields.BILLABLE_COST_UNIT_OF_MEASURE.ToString, DBField.SqlAggregateType.None, Nothing)
                ' Working columns no joined table holds: NULL in the view.
                dbFields.Add(New DBField(String.Empty, "CAST(NULL AS UNIQUEIDENTIFIER)", AdditionalFields.OriginalImportVendorMediaFileGUID.ToString, GetType(Guid)))
                dbFields.Add(New DBField(String.Empty, "CAST(NULL AS UNIQUEIDENTIFIER)", AdditionalFields.SystemAssignmentType.ToString, GetType(Guid)))
                dbFields.Add(New DBField(String.Empty, "CAST(NULL AS UNIQUEIDENTIFIER)", AdditionalFields.ContractLineGuid.ToString, GetType(Guid)))
                dbFields.Add(New DBField(String.Empty, "CAST(NULL AS UNIQUEIDENTIFIER)", AdditionalFields.ConfigLineGuid.ToString, GetType(Guid)))
                dbFields.Add(New DBField(String.Empty, "CAST(NULL AS BIT)", AdditionalFields.sampleContractLineItem.ToString, GetType(Boolean)))
                dbFields.Add(New DBField(String.Empty, "CAST(NULL AS BIT)", AdditionalFields.ItemSelected.ToString, GetType(Boolean)))
                dbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", AdditionalFields.cmbItemSelected.ToString, GetType(Integer)))
                dbFields.Add(New DBField(String.Empty, "CAST(NULL AS TINYINT)", AdditionalFields.InvPolicy_Item.ToString, GetType(Byte)))
                Return dbFields
            End Function

            ''' <summary>
            ''' Built once on first read and then reused, so later changes to the returned
            ''' collection persist in this instance.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As EquipmentServiceAssignedItem.Fields) As DBField
                Get
                    ' Lookup is by the enum name, which matches only fields that keep their
                    ' assigned table name.
                    If (IsNothing(m_DbFields)) Then
                        m_DbFields = Me.ViewFields
                    End If

                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property
            ''' <summary>
            ''' Access method to fields not in the source table
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    If (IsNothing(m_DbFields)) Then m_DbFields = Me.ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property
            ''' <summary>
            ''' Access method to fields not in the source table
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
                Get
                    ' Returns the bare enum name, which is the NameInView set in GetFields and the
                    ' alias written in the select query. Renaming a member changes the view
                    ' column.
                    Return whichField.ToString()
                End Get
            End Property
            ''' <summary>
            ''' See View Name
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' The same name serves as the view name and as the table name of the data
                    ' definition.
                    Return ViewNameShared
                End Get
            End Property
        End Class
    End Class
End Namespace
