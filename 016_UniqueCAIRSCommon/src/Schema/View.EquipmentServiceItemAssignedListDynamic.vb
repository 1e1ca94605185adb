' Builds the field lists and SQL SELECT text for three equipment/service views that join service
' types, service mains, service items and assigned items. Each view class caches its field
' collection in m_DbFields the first time ViewFields is read, and the query builders read that
' collection to decide which columns to emit and how. The dynamic list view adds cost columns
' computed from pricing-history rows matched by date, and multiplies two of them by quantity for
' the totals. The assigned view follows assigned items through billed assignments, sets, set
' buttons and directory lines to a number-plan listing, so it can report a directory number.
Imports System.Text

Namespace Schema

    Partial Public Class View

        Partial Public Class EquipmentServiceItemAssignedListDynamic
            Implements IClsDatabaseView


            ''' <summary>
            ''' Emits every view field that is not already an assigned-item column, and then appends
            ''' assignedItem.* so that those columns arrive through the table wildcard instead. The
            ''' four cost fields have no source column, so each one is replaced by an expression
            ''' that prefers the adjusted cost over the pricing-history cost; every other field is
            ''' emitted by its own DBField formatting. The pricing aliases referenced here must
            ''' match the OUTER APPLY aliases at the end.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim eqim As New Schema.EquipmentServiceAssignedItem
                    Dim eqm As New Schema.EquipmentServiceMain
                    Dim eqis As New Schema.EquipmentServiceItem
                    Dim eqt As New EquipmentServiceType
                    Dim eqso As New EquipmentServiceBilledOneTime
                    Dim lastbilleditem As New View.EquipmentServiceItemLastBilledList
                    ' Only TableName and Fn are read from this instance; its rows reach the query
                    ' solely through the two OUTER APPLY subqueries.
                    Dim pricing As New Schema.EquipmentServicePricingHistory

                    Dim sql As New StringBuilder
                    sql.Append("SELECT ")
                    Dim Field As Utilities.DBField
                    ' Reading ViewFields builds and caches the collection on first use, so
                    ' GetFields runs at most once for this instance.
                    For Each Field In Me.ViewFields
                        ' Skips fields whose NameInView is an assigned-item column, since the
                        ' trailing wildcard already supplies those and naming them again would
                        ' duplicate the output column.
                        If (Not eqim.DBFields.Contains(Field.NameInView)) Then
                            ' One_Time_Cost falls back to the pricing row that was valid on the
                            ' install date, while Recurring_Cost below falls back to the row that
                            ' is valid today.
                            If (Field.NameInView = FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost)) Then
                                sql.Append(CostFieldQueryText(Field.NameInView, eqim.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True), "PricingHistoryOneTime." & pricing.Fn(EquipmentServicePricingHistory.Fields.One_Time_Cost, False)))
                            ElseIf Field.NameInView = FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost) Then
                                sql.Append(CostFieldQueryText(Field.NameInView, eqim.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True), "PricingHistoryRecurring." & pricing.Fn(EquipmentServicePricingHistory.Fields.Recurring_Cost, False)))
                            ElseIf Field.NameInView = FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_One_Time_Cost) Then
                                ' Same cost expression as One_Time_Cost, multiplied by the
                                ' assigned item's Quantity.
                                sql.Append(TotalCostFieldQueryText(Field.NameInView, eqim.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True), "PricingHistoryOneTime." & pricing.Fn(EquipmentServicePricingHistory.Fields.One_Time_Cost, False)))
                            ElseIf Field.NameInView = FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_Recurring_Cost) Then
                                sql.Append(TotalCostFieldQueryText(Field.NameInView, eqim.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True), "PricingHistoryRecurring." & pricing.Fn(EquipmentServicePricingHistory.Fields.Recurring_Cost, False)))
                            Else
                                ' Covers the type, main, item, last-billed and billed-one-time
                                ' fields added in GetFields, each emitted under its NameInView.
                                sql.Append(Field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            End If
                            ' A comma is always appended because the wildcard entry follows
                            ' unconditionally, so the select list never ends with a dangling
                            ' separator.
                            sql.Append(",")
                        End If
                    Next
                    ' Comes last in the select list and supplies all assigned-item columns that
                    ' the loop skipped.
                    sql.Append(eqim.TableName & ".*")
                    sql.Append(FROM)
                    ' Joins follow the chain type → main → item → assigned item; an inner join
                    ' drops any assigned item that lacks a complete chain back to a service type.
                    ' This is the only join here that passes True as its fifth argument.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(eqt.TableName, eqt.Fn(EquipmentServiceType.Fields.GUID, False), eqm.TableName, eqm.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), True, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(eqm.TableName, eqm.Fn(EquipmentServiceMain.Fields.GUID, False), eqis.TableName, eqis.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), False, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(eqis.TableName, eqis.Fn(EquipmentServiceItem.Fields.GUID, False), eqim.TableName, eqim.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, False), False, Nothing, False))
                    ' Left join, so an assigned item that has never been billed still appears,
                    ' with the last-bill columns set to null.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(eqim.TableName, eqim.Fn(EquipmentServiceAssignedItem.Fields.GUID, False), lastbilleditem.ViewName, lastbilleditem.Fn(View.EquipmentServiceItemLastBilledList.Fields.GUID), False, Nothing))
                    ' Left join on the assigned item GUID; assigned items without a one-time
                    ' billing row stay in the result, with BilledHistoryGUID null.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(eqim.TableName, eqim.Fn(EquipmentServiceAssignedItem.Fields.GUID, False), eqso.TableName, eqso.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID, False), False, Nothing))
                    ' Written in SQL Server syntax (OUTER APPLY, TOP, GETDATE). Each subquery
                    ' picks one pricing row for the main's GUID whose date window holds the
                    ' install date (first) or the current date (second). Both bounds are inclusive
                    ' and a null end date means open-ended, so a row that starts on the install
                    ' day matches. OUTER APPLY keeps the outer row when no pricing row fits, and
                    ' the fallback costs are then null.
                    sql.Append($" OUTER APPLY
                            (SELECT TOP 1 {pricing.TableName}.* FROM {pricing.TableName}
                            WHERE {pricing.Fn(EquipmentServicePricingHistory.Fields.BillableCostGUID, True)} = {eqm.Fn(EquipmentServiceMain.Fields.GUID, True)}
                                  AND {eqim.Fn(EquipmentServiceAssignedItem.Fields.Install_Date, True)} >= {pricing.Fn(EquipmentServicePricingHistory.Fields.Cost_Start_Date, True)}
                                  AND ({pricing.Fn(EquipmentServicePricingHistory.Fields.Cost_End_Date, True)} Is NULL 
                                  OR {eqim.Fn(EquipmentServiceAssignedItem.Fields.Install_Date, True)}  <= {pricing.Fn(EquipmentServicePricingHistory.Fields.Cost_End_Date, True)})) 
                                  AS {"PricingHistoryOneTime"}
                            
                            OUTER APPLY
                            (SELECT TOP 1 {pricing.TableName}.* FROM {pricing.TableName}
                            WHERE {pricing.Fn(EquipmentServicePricingHistory.Fields.BillableCostGUID, True)} = {eqm.Fn(EquipmentServiceMain.Fields.GUID, True)}
                                  AND GETDATE() >= {pricing.Fn(EquipmentServicePricingHistory.Fields.Cost_Start_Date, True)}
                                  AND ({pricing.Fn(EquipmentServicePricingHistory.Fields.Cost_End_Date, True)} Is NULL 
                                  OR GETDATE() <= {pricing.Fn(EquipmentServicePricingHistory.Fields.Cost_End_Date, True)})) 
                                  AS {"PricingHistoryRecurring"}")

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Wraps the shared resolved-cost expression in an alias. For example, costFieldName
            ''' "One_Time_Cost" yields "&lt;expression&gt; AS One_Time_Cost", and the select list
            ''' then exposes the computed value under that field name.
            ''' </summary>
            Friend Shared Function CostFieldQueryText(ByVal costFieldName As String, ByVal adjustedCostName As String, ByVal billableCostFieldName As String) As String
                Return Schema.View.EquipmentServiceUtil.ResolvedCostExpression(billableCostFieldName, adjustedCostName) & " AS " & costFieldName
            End Function
            ''' <summary>
            ''' Produces the per-unit resolved cost times the assigned item's Quantity. If the
            ''' expression yields 12.50 and Quantity is 4, the Total column reads 50.00.
            ''' </summary>
            Friend Shared Function TotalCostFieldQueryText(ByVal costFieldName As String, ByVal adjustedCostName As String, ByVal billableCostFieldName As String) As String
                Dim eqim As New Schema.EquipmentServiceAssignedItem
                ' Quantity is qualified with the assigned-item table name so that it cannot be
                ' confused with same-named columns from the joined tables or pricing aliases.
                Return Schema.View.EquipmentServiceUtil.ResolvedCostExpression(billableCostFieldName, adjustedCostName) & " * " & eqim.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True) & " AS " & costFieldName
            End Function

            ''' <summary>
            ''' Return the field name for the specified enumeration
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            ''' 
            Public ReadOnly Property Fn(ByVal whichField As Schema.EquipmentServiceAssignedItem.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' With includeViewName set, Fields.Quantity becomes "<ViewName>.Quantity";
                    ' otherwise the bare enum name "Quantity" is returned.
                    If includeViewName Then
                        Return Me.ViewName & "." & whichField.ToString()
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Starts from the assigned item's own field collection and then adds the fields of the
            ''' joined tables. Each added field gets a NameInView taken from the list's
            ''' AdditionalFields enum, which is the name the query builder and the item lookups
            ''' match against.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim eqim As New Schema.EquipmentServiceAssignedItem
                Dim eqm As New Schema.EquipmentServiceMain
                Dim eqi As New Schema.EquipmentServiceItem
                Dim eqt As New EquipmentServiceType
                Dim eqso As New EquipmentServiceBilledOneTime
                Dim lastbilleditem As New View.EquipmentServiceItemLastBilledList
                Dim sheetField As Utilities.DBField
                ' Later lookups by assigned-item enum name resolve against the columns that come
                ' from this collection.
                Dim col As Utilities.DBFieldCollection = eqim.DBFields

                ' Each Insert at index 0 pushes the earlier ones back, so the final leading order
                ' is EquipmentServiceTypeGUID, Inventory_Policy, Return_Policy, Is_Service_Type,
                ' Allow_Cost_Adjustment, followed by the assigned-item fields.
                sheetField = eqt(EquipmentServiceType.Fields.Allow_Cost_Adjustment)
                sheetField.NameInView = View.EquipmentServiceItemAssignedList.AdditionalFields.Allow_Cost_Adjustment.ToString
                col.Insert(0, sheetField)

                sheetField = eqt(EquipmentServiceType.Fields.Is_Service_Type)
                sheetField.NameInView = View.EquipmentServiceItemAssignedList.AdditionalFields.Is_Service_Type.ToString
                col.Insert(0, sheetField)

                sheetField = eqt(EquipmentServiceType.Fields.Return_Policy)
                sheetField.NameInView = View.EquipmentServiceItemAssignedList.AdditionalFields.Return_Policy.ToString
                col.Insert(0, sheetField)

                sheetField = eqt(EquipmentServiceType.Fields.Inventory_Policy)
                sheetField.NameInView = View.EquipmentServiceItemAssignedList.AdditionalFields.Inventory_Policy.ToString
                col.Insert(0, sheetField)

                'EquipmentServiceTypeGUID is a special field which can´t be selected by default from the cascade selection alone
                sheetField = eqm(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
                sheetField.NameInView = View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID.ToString
                ' Attaching the relationship to the service type GUID lets consumers of this field
                ' resolve it against the service type table.
                sheetField.Relationship = EquipmentServiceType.GUIDRelationship("")
                col.Insert(0, sheetField)

                ' These four decimal fields have empty table and column names because no table
                ' holds them; the query builder recognises them by NameInView and emits a computed
                ' cost expression for each.
                col.Add(New Utilities.DBField(String.Empty, String.Empty, View.EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost.ToString, GetType(System.Decimal), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
                col.Add(New Utilities.DBField(String.Empty, String.Empty, View.EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost.ToString, GetType(System.Decimal), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
                col.Add(New Utilities.DBField(String.Empty, String.Empty, View.EquipmentServiceItemAssignedList.AdditionalFields.Total_One_Time_Cost.ToString, GetType(System.Decimal), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
                col.Add(New Utilities.DBField(String.Empty, String.Empty, View.EquipmentServiceItemAssignedList.AdditionalFields.Total_Recurring_Cost.ToString, GetType(System.Decimal), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                ' This overload of Add takes the source field together with its name in the view,
                ' aggregate type and two further null arguments.
                col.Add(eqi(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                'Parent PartnameGUID
                Dim eqis2 As New EquipmentServiceItem
                ' Maps the item's EquipmentServiceMainGUID a second time, this time under the
                ' PartNameGUID name, using a separate EquipmentServiceItem instance.
                col.Add(eqis2(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), View.EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                'Additional fields for Import Charges
                sheetField = eqi(EquipmentServiceItem.Fields.SiteGUID)
                sheetField.NameInView = View.EquipmentServiceItemAssignedList.AdditionalFields.SiteGUID.ToString()
                ' The site relationship lets the SiteGUID field be resolved against the site
                ' table.
                sheetField.Relationship = Schema.Site.GUIDRelationship(Nothing, True)
                col.Add(sheetField)

                'BilledHistoryGUID
                col.Add(eqso.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), View.EquipmentServiceItemAssignedList.AdditionalFields.BilledHistoryGUID.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                ' The last-bill date comes from the joined last-billed view rather than from a
                ' table, so its field is adjusted in several ways before it is added.
                sheetField = lastbilleditem.ViewFieldItem(EquipmentServiceItemLastBilledList.Fields.Last_Bill_Date)
                ' Qualifying the field with the view name matches the left join on that view in
                ' the select query.
                sheetField.TableName = lastbilleditem.ViewName
                ' The view's own column name is kept in PermName before NameInView is overwritten,
                ' so the source column stays known.
                sheetField.PermName = sheetField.NameInView
                ' Exposes the column as Last_Recurring_Bill_Date, with aggregation cleared so that
                ' it is selected as a plain column.
                sheetField.NameInView = Me.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Last_Recurring_Bill_Date)
                sheetField.SqlAggregateTypeValue = Utilities.DBField.SqlAggregateType.None
                col.Add(sheetField)

                ' Each specific policy or service-type GUID from the main sits next to the
                ' matching default from the service type, so consumers can compare the two.
                col.Add(eqm(EquipmentServiceMain.Fields.TypeOfServiceGUID), View.EquipmentServiceItemAssignedList.AdditionalFields.TypeOfServiceGUID.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqt(EquipmentServiceType.Fields.DefaultTypeOfServiceGUID), View.EquipmentServiceItemAssignedList.AdditionalFields.DefaultTypeOfServiceGUID.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqm(EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy), View.EquipmentServiceItemAssignedList.AdditionalFields.Zero_Cost_Billing_Policy.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqt(EquipmentServiceType.Fields.Default_Zero_Cost_Billing_Policy), View.EquipmentServiceItemAssignedList.AdditionalFields.Default_Zero_Cost_Billing_Policy.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                'VendorImportChargeBillingPolicy and SystemChargeBillingPolicy
                col.Add(eqm(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy), View.EquipmentServiceItemAssignedList.AdditionalFields.Vendor_Import_Charge_Billing_Policy.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqm(EquipmentServiceMain.Fields.System_Charge_Billing_Policy), View.EquipmentServiceItemAssignedList.AdditionalFields.System_Charge_Billing_Policy.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqt(EquipmentServiceType.Fields.Default_Vendor_Import_Charge_Billing_Policy), View.EquipmentServiceItemAssignedList.AdditionalFields.Default_Vendor_Import_Charge_Billing_Policy.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqt(EquipmentServiceType.Fields.Default_System_Charge_Billing_Policy), View.EquipmentServiceItemAssignedList.AdditionalFields.Default_System_Charge_Billing_Policy.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                'Sn for Service Item
                col.Add(eqi(EquipmentServiceItem.Fields.Serial_Number), View.EquipmentServiceItemAssignedList.AdditionalFields.Serial_Number.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqi(EquipmentServiceItem.Fields.Property_Identifier), View.EquipmentServiceItemAssignedList.AdditionalFields.Property_Identifier.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                ' Returned once and cached by ViewFields; rebuilding it would repeat the inserts
                ' and additions on a fresh collection.
                Return col
            End Function

            ''' <summary>
            ''' Lazily built field collection shared by ViewFields, ViewFieldItem and
            ''' AdditionalViewFieldItem.
            ''' </summary>
            Private m_DbFields As Utilities.DBFieldCollection

            ''' <summary>
            ''' Builds the collection on the first read and returns the same instance afterwards, so
            ''' any change a caller makes to it is seen by later queries on this object.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Makes sure the cache is filled, then looks up the entry by the assigned-item enum
            ''' member's name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Schema.EquipmentServiceAssignedItem.Fields) As Utilities.DBField
                Get
                    If (IsNothing(Me.m_DbFields)) Then
                        Me.m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Same lookup as ViewFieldItem, but keyed by the AdditionalFields names that GetFields
            ''' assigned as NameInView.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As View.EquipmentServiceItemAssignedList.AdditionalFields) As Utilities.DBField
                Get
                    If (IsNothing(Me.m_DbFields)) Then
                        Me.m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Returns the bare enum name, which is the NameInView that GetFields gives each
            ''' additional field, so the query builder's comparisons line up.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As View.EquipmentServiceItemAssignedList.AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class EquipmentServiceItemAssignedView
            Implements IClsDatabaseView

            ''' <summary>
            ''' Lists the EquipmentServiceMain and EquipmentServiceItem classes as this view's
            ''' action classes in the metadata.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim returnProps As New Meta.DBSchema.MetaSchemaProperties
                returnProps.ActionClass.Add("EquipmentServiceMain")
                returnProps.ActionClass.Add("EquipmentServiceItem")
                Return returnProps
            End Function

            ''' <summary>
            ''' Builds a fresh collection that names each source column after the view's own Fields
            ''' enum; One_Time_Cost here points at the service main's cost, and the select query
            ''' later replaces it with a resolved expression.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim eqt As New EquipmentServiceType
                Dim eqm As New EquipmentServiceMain
                Dim eqis As New EquipmentServiceItem
                Dim eqim As New EquipmentServiceAssignedItem
                Dim eqso As New EquipmentServiceBilledOneTime
                Dim numPlans As New NumberPlanListing
                Dim col As New Utilities.DBFieldCollection

                col.Add(eqim(EquipmentServiceAssignedItem.Fields.GUID), View.EquipmentServiceItemAssignedView.Fields.GUID.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                ' The directory number is reachable only through the billed-assignment, set, set
                ' button and directory line joins in the select query.
                col.Add(numPlans(NumberPlanListing.Fields.Directory_Number), View.EquipmentServiceItemAssignedView.Fields.Directory_Number.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqt(EquipmentServiceType.Fields.Equipment_Or_Service_Type), View.EquipmentServiceItemAssignedView.Fields.Equipment_Or_Service_Type.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqm(EquipmentServiceMain.Fields.Equipment_or_Service_Name), View.EquipmentServiceItemAssignedView.Fields.Equipment_Or_Service_Name.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqm(EquipmentServiceMain.Fields.Vendor_Equipment_Name), View.EquipmentServiceItemAssignedView.Fields.Vendor_Equipment_Name.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqim(EquipmentServiceAssignedItem.Fields.Install_Date), View.EquipmentServiceItemAssignedView.Fields.Install_Date.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqim(EquipmentServiceAssignedItem.Fields.Delete_Date), View.EquipmentServiceItemAssignedView.Fields.Delete_Date.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqim(EquipmentServiceAssignedItem.Fields.Quantity), View.EquipmentServiceItemAssignedView.Fields.Quantity.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqm(EquipmentServiceMain.Fields.One_Time_Cost), View.EquipmentServiceItemAssignedView.Fields.One_Time_Cost.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqis(EquipmentServiceItem.Fields.Serial_Number), View.EquipmentServiceItemAssignedView.Fields.Serial_Number.ToString, Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                'Additional fields for Import Charges
                col.Add(eqso.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), View.EquipmentServiceItemAssignedView.Fields.Amount_Billed.ToString(), Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                'Fields for manual imports
                col.Add(eqim(EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGUID), View.EquipmentServiceItemAssignedView.Fields.VendorMediaImportProjectGUID.ToString(), Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                ' The field name on the assigned item is VendorMediaImportPrjFileGUID, but the
                ' view exposes it as VendorMediaImportProjectFileGUID; the group GUID below is
                ' renamed in the same way.
                col.Add(eqim(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID), View.EquipmentServiceItemAssignedView.Fields.VendorMediaImportProjectFileGUID.ToString(), Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)
                col.Add(eqim(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID), View.EquipmentServiceItemAssignedView.Fields.VendorMediaImportProjectGroupGUID.ToString(), Utilities.DBField.SqlAggregateType.None, Nothing, Nothing)

                Return col
            End Function

            ''' <summary>
            ''' Builds the select clause from the view fields and then appends One_Time_Cost as a
            ''' resolved cost expression. The adjusted cost is taken from the assigned item and the
            ''' fallback is the service main's One_Time_Cost, with both names left unqualified.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sql As New StringBuilder(1024)
                    Dim eqt As New EquipmentServiceType
                    Dim eqm As New EquipmentServiceMain
                    Dim eqi As New EquipmentServiceItem
                    Dim eqî As New EquipmentServiceAssignedItem
                    Dim eqso As New EquipmentServiceBilledOneTime
                    Dim bisam As New BilledAssignmentSetMainAssoc
                    Dim bi As New BilledAssignment
                    Dim sm As New SetMain
                    Dim sb As New SetButton
                    Dim dl As New DirectoryLine
                    Dim nplist As New NumberPlanListing
                    ' Holds the One_Time_Cost field so it can be handed to CreateSelectClause
                    ' separately from the main field list.
                    Dim sequence As New Utilities.DBFieldCollection

                    ' Filling the cache here via ViewFieldItem means the ViewFields call on the
                    ' next line reuses the same collection.
                    sequence.Add(Me.ViewFieldItem(EquipmentServiceItemAssignedView.Fields.One_Time_Cost))
                    sql.Append(Schema.View.CreateSelectClause(Me.ViewFields, databaseType, sequence, Nothing, False, False, Nothing))
                    ' Separates the generated select clause from the appended cost expression.
                    sql.Append(",")
                    ' Uses the list class's CostFieldQueryText so that One_Time_Cost resolves the
                    ' same way as in the list view, aliased to this view's One_Time_Cost name.
                    sql.Append(Schema.View.EquipmentServiceItemAssignedList.CostFieldQueryText(Me.Fn(EquipmentServiceItemAssignedView.Fields.One_Time_Cost), eqî.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, False), eqm.Fn(EquipmentServiceMain.Fields.One_Time_Cost, False)))

                    sql.Append(FROM)
                    ' Inner joins throughout this chain, so an assigned item appears only if it
                    ' links through a billed assignment, set, set button and directory line to a
                    ' number-plan listing. Missing any one of these links removes the row.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(eqm.TableName, eqm.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), eqt.TableName, eqt.Fn(EquipmentServiceType.Fields.GUID, False), True, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(eqm.TableName, eqm.Fn(EquipmentServiceMain.Fields.GUID, False), eqi.TableName, eqi.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), False, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(eqi.TableName, eqi.Fn(EquipmentServiceItem.Fields.GUID, False), eqî.TableName, eqî.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, False), False, Nothing, False))
                    ' From here the chain leaves the equipment tables and follows the assigned
                    ' item's BilledAssignmentGUID to reach the phone set.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(eqî.TableName, eqî.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, False), bi.TableName, bi.Fn(BilledAssignment.Fields.GUID, False), False, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(bi.TableName, bi.Fn(BilledAssignment.Fields.GUID, False), bisam.TableName, bisam.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, False), False, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(bisam.TableName, bisam.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID, False), sm.TableName, sm.Fn(SetMain.Fields.GUID, False), False, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(sm.TableName, sm.Fn(SetMain.Fields.GUID, False), sb.TableName, sb.Fn(SetButton.Fields.SetGUID, False), False, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(sb.TableName, sb.Fn(SetButton.Fields.GUID, False), dl.TableName, dl.Fn(DirectoryLine.Fields.SetButtonGUID, False), False, Nothing, False))
                    ' The number-plan listing supplies Directory_Number; a set with several
                    ' buttons or lines yields one row per directory line.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(dl.TableName, dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID, False), nplist.TableName, nplist.Fn(NumberPlanListing.Fields.GUID, False), False, Nothing, False))
                    ' Left join, so rows are kept when no one-time billing exists, and
                    ' Amount_Billed then reads null.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(eqî.TableName, eqî.Fn(EquipmentServiceAssignedItem.Fields.GUID, False), eqso.TableName, eqso.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID, False), False, Nothing))

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Return the field name for the specified enumeration
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As Schema.View.EquipmentServiceItemAssignedView.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' The prefix is the literal "EquipmentServiceItemAssignedView" rather than
                    ' ViewName. For example, Fields.Quantity with includeViewName gives
                    ' "EquipmentServiceItemAssignedView.Quantity".
                    If includeViewName Then
                        Return "EquipmentServiceItemAssignedView." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Cache for this view's field collection, filled on the first read of ViewFields.
            ''' </summary>
            Private m_DbFields As Utilities.DBFieldCollection

            ''' <summary>
            ''' Calls GetFields only while the cache is empty and then returns the cached
            ''' collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Fills the cache if needed, then looks up the entry by the enum member name that
            ''' GetFields used as the view name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Schema.View.EquipmentServiceItemAssignedView.Fields) As Utilities.DBField
                Get
                    If (IsNothing(Me.m_DbFields)) Then
                        Me.m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Delegates to the shared view name, so every instance reports the same name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class EquipmentServiceAssignedViewWithoutSetButton
            Implements IClsDatabaseView

            ''' <summary>
            ''' Reports the same two action classes, EquipmentServiceMain and EquipmentServiceItem,
            ''' as the assigned view's metadata.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim returnProps As New Meta.DBSchema.MetaSchemaProperties
                returnProps.ActionClass.Add("EquipmentServiceMain")
                returnProps.ActionClass.Add("EquipmentServiceItem")
                Return returnProps
            End Function

        End Class

    End Class

End Namespace
