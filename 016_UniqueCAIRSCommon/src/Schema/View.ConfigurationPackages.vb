Option Strict On
Option Explicit On
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Partial Public Class View

        Partial Public Class ConfigurationPackageList : Implements IClsDatabaseView, IClsDataDefinition

#Region " Data Definition "
            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Schema.ConfigurationPackage.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' The lookup key is the enum member's name, so this finds only fields whose
                    ' view name equals that name.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As View.ConfigurationPackageList.AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the field name from the  view that is being called from.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property FnAdditional(ByVal whichField As View.ConfigurationPackageList.AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the name of this view
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((True))> _
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
        End Class


        'ConfigurationPackageWoSiteOrgList
        Partial Public Class ConfigurationPackageWoSiteOrgList : Implements IClsDatabaseView, IClsDataDefinition

            '******************************************************************************
            '* This view is used in a data entry form to control the security group
            '* access to the package based on Site Organization access
            '******************************************************************************
#Region " Data Definition "

            ''' <summary>
            ''' Return the configuration setting which specify how we update
            ''' the meta information at our control schemas
            ''' </summary>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim prop As New DBSchema.MetaSchemaProperties()

                prop.ActionClass.Add("ConfigurationPackage")

                Return prop

            End Function


            'Create Select Query
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim schPkg As New ConfigurationPackage
                    Dim schPkgCat As New ConfigurationPackageCategory

                    Dim SB As New Text.StringBuilder(1500)

                    '2010.08.26 CreateSelectClause will only include views from both tables
                    SB.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, schPkg.TableName, False, False, Nothing))

                    'Add the additional fields
                    SB.Append(",")
                    ' Every package table column is appended after the generated list, so those
                    ' columns reach the view without being named in GetFields.
                    SB.Append(schPkg.TableName)
                    SB.Append(".*")

                    'Add the tables
                    SB.Append(FROM)
                    SB.Append(schPkg.TableName)

                    'Join left outer 
                    SB.Append(" LEFT OUTER JOIN ")

                    ' The category is joined left outer, so a package still appears when it has no
                    ' category or its category GUID matches nothing. In that case
                    ' Configuration_Package_Category is NULL.
                    SB.Append(String.Format(" {0} " & vbCrLf & "                        ON {1} " & vbCrLf & "                        = {2}", schPkgCat.TableName, schPkgCat.Fn(ConfigurationPackageCategory.Fields.GUID, True), schPkg.Fn(ConfigurationPackage.Fields.PackageCategoryGUID, True)))

                    Return SB.ToString

                End Get
            End Property

            ''' <summary>
            ''' Returns the field name from the view that is being called from.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property Fn(ByVal whichField As ConfigurationPackage.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            'Get View Fields
            Private Function GetFields() As DBFieldCollection
                Dim schPkg As New ConfigurationPackage
                m_DbFields = schPkg.DBFields

                Dim sch As DBField
                Dim schPKGC As New ConfigurationPackageCategory
                sch = schPKGC.DBFieldItem(ConfigurationPackageCategory.Fields.Configuration_Package_Category)
                ' The field is renamed to the AdditionalFields member name.
                ' AdditionalViewFieldItem and FnAdditional use that name as their key.
                sch.NameInView = View.ConfigurationPackageWoSiteOrgList.AdditionalFields.Configuration_Package_Category.ToString
                m_DbFields.Add(sch)

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Returns the collection of DBFields from View
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The collection is built once per instance and then cached. Changes made to
                    ' the returned collection stay for the life of this instance.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Schema.ConfigurationPackage.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As View.ConfigurationPackageWoSiteOrgList.AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the field name from the  view that is being called from.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property FnAdditional(ByVal whichField As View.ConfigurationPackageWoSiteOrgList.AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the name of this view
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((True))> _
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
        End Class

        ''' <summary>
        ''' View created to return the data mains from the itms and mains
        ''' table for a configuration package.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class ConfigurationPackageItemList : Implements IClsDatabaseView, IClsDataDefinition

#Region " Data Definition "

            ''' <summary>
            ''' Return the configuration setting which specify how we update
            ''' the meta information at our control schemas
            ''' </summary>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim prop As New DBSchema.MetaSchemaProperties
                prop.ActionClass.Add("ConfigurationPackage")
                Return prop
            End Function


            'Create Select Query
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim schPkgItems As New ConfigurationPackageItems
                    Dim schEqpSvc As New EquipmentServiceMain
                    Dim schSvcItem As New EquipmentServiceItem 'added for package item detail column on config package detail
                    Dim schEqpSvcType As New EquipmentServiceType
                    Dim SB As New Text.StringBuilder(1500)

                    '2010.08.26 CreateSelectClause will only include views from both tables
                    SB.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, schPkgItems.TableName, False, False, Nothing))

                    'Add the additional fields
                    SB.Append(",")
                    ' Every package item column is appended after the generated list. Those
                    ' columns reach the view even when GetFields does not name them.
                    SB.Append(schPkgItems.TableName)
                    SB.Append(".*")

                    'Add the tables
                    SB.Append(FROM)

                    'Must inner join da mains to its type so that the order is preserved in the package item views 
                    SB.Append(ADOMod.SQLInnerJoin(schEqpSvcType.TableName, schEqpSvcType.Fn(EquipmentServiceType.Fields.GUID, False), _
                                                      schEqpSvc.TableName, schEqpSvc.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), True, Nothing, False))
                    'we need to do an inner join from Package Items to Eqp Svc Dat Mains
                    SB.Append(ADOMod.SQLInnerJoin(schEqpSvc.TableName, schEqpSvc.Fn(EquipmentServiceMain.Fields.GUID, False), _
                                                     schPkgItems.TableName, schPkgItems.Fn(ConfigurationPackageItems.Fields.EquipmentServiceMainGUID, False), False, Nothing, False))
                    'to our ItemDetail column we need to do a left outer join from config pkg itms to itm
                    SB.Append(ADOMod.SQLLeftOuterJoin(schPkgItems.TableName, schPkgItems.Fn(ConfigurationPackageItems.Fields.EquipmentServiceItemGUID, False), _
                                                     schSvcItem.TableName, schSvcItem.Fn(EquipmentServiceItem.Fields.GUID, False), False, Nothing))
                    ' Because of the two inner joins, a package item is left out of this view when
                    ' its main is missing or its main has no matching type. The left join keeps
                    ' package items that have no inventory item; their item columns are NULL.
                    Return SB.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the field name from this view that is being called from.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property Fn(ByVal whichField As ConfigurationPackageItems.Fields, _
                                        Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' With includeViewName the result is ViewName.Field, for use where a bare name
                    ' could also match a column of another table in the same query.
                    If includeViewName Then
                        Return Me.ViewName & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the collection of DBFields from View
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            'Get View Fields
            Private Function GetFields() As DBFieldCollection

                Dim schPkgItems As New ConfigurationPackageItems
                Dim schEqpMain As New EquipmentServiceMain
                Dim schSvcItem As New EquipmentServiceItem
                Dim schEqpMainType As New EquipmentServiceType
                Dim SCH As DBField

                'set the fields
                m_DbFields = schPkgItems.DBFields


                'On 11/16/2010 JIRA CT-902 Add Allow_Cost_Adjustment to list of fields
                SCH = schEqpMainType.DBFieldItem(EquipmentServiceType.Fields.Allow_Cost_Adjustment)
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.Allow_Cost_Adjustment.ToString
                ' Each Insert(0, ...) puts its field in front of the ones added before it, so
                ' these fields end up in the reverse of the order written here. The resulting
                ' order is Recurring_Cost, One_Time_Cost, BillableCostTypeGUID, Equipment_Name,
                ' Inventory_Policy, Is_Service_Type, Allow_Cost_Adjustment, then the package item
                ' columns, with PartNameGUID and SiteGUID appended last. Moving a block moves its
                ' column in the view.
                m_DbFields.Insert(0, SCH)

                'On 11/16/2010 JIRA CT-902 Add Is_Service_Type to the list of fields.
                SCH = schEqpMainType.DBFieldItem(EquipmentServiceType.Fields.Is_Service_Type)
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.Is_Service_Type.ToString
                m_DbFields.Insert(0, SCH)

                'On 12/20/2010 JIRA CT-906 Add Inventory Policy to list of fields.
                SCH = schEqpMainType.DBFieldItem(EquipmentServiceType.Fields.Inventory_Policy)
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.Inventory_Policy.ToString
                m_DbFields.Insert(0, SCH)

                'add the name field to the beginning of the list.
                SCH = schEqpMain.DBFieldItem(EquipmentServiceMain.Fields.Equipment_or_Service_Name)
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.Equipment_Name.ToString
                m_DbFields.Insert(0, SCH)

                'add BillableCostType to the view. This is used for display purposes only. 7/22/2010
                SCH = schEqpMain.DBFieldItem(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
                ' This is the same column as the main's EquipmentServiceTypeGUID, exposed a second
                ' time under the BillableCostTypeGUID name and related to EquipmentServiceType.
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.BillableCostTypeGUID.ToString
                SCH.Relationship = EquipmentServiceType.GUIDRelationship("")
                m_DbFields.Insert(0, SCH)

                'On 9/18/2012 JIRA CT-2547 Add One_Time_Cost and Recurring_Cost to the view. Both are used for display purposes only.
                SCH = schEqpMain.DBFieldItem(EquipmentServiceMain.Fields.One_Time_Cost)
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.One_Time_Cost.ToString
                m_DbFields.Insert(0, SCH)
                'On 9/18/2012 JIRA CT-2547 Add One_Time_Cost and Recurring_Cost to the view. Both are used for display purposes only.
                SCH = schEqpMain.DBFieldItem(EquipmentServiceMain.Fields.Recurring_Cost)
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.Recurring_Cost.ToString
                m_DbFields.Insert(0, SCH)

                'add GUID of the part name to add item link and navigation. This is used for display purposes only.
                Dim schNew As New EquipmentServiceMain
                SCH = schNew.DBFieldItem(EquipmentServiceMain.Fields.GUID)
                ' This is the main's own GUID under the PartNameGUID name. Through the inner join
                ' in the select query it always equals the package item's
                ' EquipmentServiceMainGUID.
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.PartNameGUID.ToString
                SCH.CustomDropDown = True
                m_DbFields.Add(SCH)

                'add site guid for building link. This is used for display purposes only. 
                SCH = schSvcItem.DBFieldItem(EquipmentServiceItem.Fields.SiteGUID)
                ' SiteGUID comes from the inventory item reached through the left outer join. It
                ' is NULL when the package item has no EquipmentServiceItemGUID or that GUID
                ' matches no item.
                SCH.NameInView = View.ConfigurationPackageItemList.AdditionalFields.SiteGUID.ToString
                SCH.Relationship = Site.GUIDRelationship(Nothing, False)
                m_DbFields.Add(SCH)

                'the package item's own GUID under the name the package item screens use. It has no
                'table name, so the select clause (which leaves out the package item table's fields,
                'added through .*) keeps it.
                m_DbFields.Add(New DBField(String.Empty, schPkgItems.Fn(ConfigurationPackageItems.Fields.GUID, True), View.ConfigurationPackageItemList.AdditionalFields.Configuration_Package_Items_Guid.ToString, GetType(System.Guid)))

                Return m_DbFields

            End Function

            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Schema.ConfigurationPackageItems.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As View.ConfigurationPackageItemList.AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the field name from the  view that is being called from.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property FnAdditional(ByVal whichField As View.ConfigurationPackageItemList.AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the name of this view
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((True))> _
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
        End Class


        Partial Public Class PackageBillableCostDropdown : Implements IClsDatabaseView, IClsDataDefinition
            '******************************************************************************
            '* This view is used to create the dropdown window on the package item tab
            '* which allows the parts and services to be added to a package
            '******************************************************************************
#Region " Data Definition "

            ''' <summary>
            ''' Return the configuration setting which specify how we update
            ''' the meta information at our control schemas
            ''' </summary>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim prop As New DBSchema.MetaSchemaProperties
                prop.ActionClass.Add("ConfigurationPackage")

                Return prop

            End Function


            'Create Select Query
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim schEqpS As New EquipmentServiceMain
                    Dim schPkgItem As New ConfigurationPackageItems

                    Dim SB As New Text.StringBuilder(1024)

                    '2010.08.26 CreateSelectClause will only include views from both tables
                    SB.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                    'Add the tables
                    SB.Append(FROM)
                    ' The inner join lists only mains used by at least one package item. It yields
                    ' one row per package item, so a main used in three packages appears three
                    ' times, each row with its own PackageGUID.
                    SB.Append(ADOMod.SQLInnerJoin(schEqpS.TableName, schEqpS.Fn(EquipmentServiceMain.Fields.GUID, False), _
                                                  schPkgItem.TableName, schPkgItem.Fn(ConfigurationPackageItems.Fields.EquipmentServiceMainGUID, False), True, Nothing, False))

                    Return SB.ToString

                End Get
            End Property

            ''' <summary>
            ''' Returns the field name from the  view that is being called from.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property Fn(ByVal whichField As View.PackageBillableCostDropdown.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the collection of DBFields from View
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            'Get View Fields
            Private Function GetFields() As DBFieldCollection

                Dim schEqpS As New EquipmentServiceMain
                Dim schPkgItem As New ConfigurationPackageItems

                ' This is a new collection built field by field, not taken from a table schema, so
                ' the view selects only the four columns added here.
                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(schEqpS.TableName, schEqpS.Fn(EquipmentServiceMain.Fields.GUID, False), _
                               View.PackageBillableCostDropdown.Fields.GUID.ToString, GetType(System.Guid), _
                               Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                m_DbFields.Add(New DBField(schEqpS.TableName, schEqpS.Fn(EquipmentServiceMain.Fields.Equipment_or_Service_Name, False), _
                                           View.PackageBillableCostDropdown.Fields.Equipment_Name.ToString, GetType(String), _
                                           Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                m_DbFields.Add(New DBField(schEqpS.TableName, schEqpS.Fn(EquipmentServiceMain.Fields.Part_Name, False), _
                                           View.PackageBillableCostDropdown.Fields.Part_Name.ToString, GetType(String), _
                                           Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                m_DbFields.Add(New DBField(schPkgItem.TableName, schPkgItem.Fn(ConfigurationPackageItems.Fields.PackageGUID, False), _
                                           View.PackageBillableCostDropdown.Fields.PackageGUID.ToString, GetType(System.Guid), schPkgItem.DBFieldItem(ConfigurationPackageItems.Fields.PackageGUID).Relationship, _
                                           DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                'the package item's inventory item (its service cost) and the package item itself, which
                'key the dropdown rows
                m_DbFields.Add(New DBField(schPkgItem.TableName, schPkgItem.Fn(ConfigurationPackageItems.Fields.EquipmentServiceItemGUID, False), _
                                           View.PackageBillableCostDropdown.Fields.Service_Cost_GUID.ToString, GetType(System.Guid), _
                                           Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                m_DbFields.Add(New DBField(schPkgItem.TableName, schPkgItem.Fn(ConfigurationPackageItems.Fields.GUID, False), _
                                           View.PackageBillableCostDropdown.Fields.Package_Billable_Item_Guid.ToString, GetType(System.Guid), _
                                           Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.PackageBillableCostDropdown.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the name of this view
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((True))> _
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
        End Class

        Partial Public Class PackageBillableItemDropdown : Implements IClsDatabaseView, IClsDataDefinition
            '******************************************************************************
            '* This view is used to create the dropdown window on the package item tab
            '* which allows the inventory items to be added to a package
            '******************************************************************************
#Region " Data Definition "

            ''' <summary>
            ''' Return the configuration setting which specify how we update
            ''' the meta information at our control schemas
            ''' </summary>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim prop As New DBSchema.MetaSchemaProperties
                prop.ActionClass.Add("ConfigurationPackage")

                Return prop

            End Function


            'Create Select Query
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim schEqpS As New EquipmentServiceItem
                    Dim schPkgItem As New ConfigurationPackageItems

                    Dim SB As New Text.StringBuilder(1024)

                    '2010.08.26 CreateSelectClause will only include views from both tables
                    SB.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                    'Add the tables
                    SB.Append(FROM)
                    ' The inner join lists only inventory items named by a package item. An item
                    ' used in several packages appears once per package item, each row with its
                    ' own PackageGUID.
                    SB.Append(ADOMod.SQLInnerJoin(schEqpS.TableName, schEqpS.Fn(EquipmentServiceItem.Fields.GUID, False), _
                                                  schPkgItem.TableName, schPkgItem.Fn(ConfigurationPackageItems.Fields.EquipmentServiceItemGUID, False), True, Nothing, False))

                    Return SB.ToString

                End Get
            End Property

            ''' <summary>
            ''' Returns the field name from the  view that is being called from.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property Fn(ByVal whichField As View.PackageBillableItemDropdown.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the collection of DBFields from View
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            'Get View Fields
            Private Function GetFields() As DBFieldCollection

                Dim schEqpSItem As New EquipmentServiceItem
                Dim schPkgItem As New ConfigurationPackageItems

                m_DbFields = New DBFieldCollection

                m_DbFields.Add(schEqpSItem.DBFieldItem(EquipmentServiceItem.Fields.GUID), View.PackageBillableItemDropdown.Fields.GUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                m_DbFields.Add(schEqpSItem.DBFieldItem(EquipmentServiceItem.Fields.Serial_Number), View.PackageBillableItemDropdown.Fields.Serial_Number.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                m_DbFields.Add(schPkgItem.DBFieldItem(ConfigurationPackageItems.Fields.PackageGUID), View.PackageBillableItemDropdown.Fields.PackageGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                'the item's billable cost (main) and the item's identifier, the key and text of the dropdown
                m_DbFields.Add(schEqpSItem.DBFieldItem(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), View.PackageBillableItemDropdown.Fields.Equipment_Service_Main_GUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                m_DbFields.Add(schEqpSItem.DBFieldItem(EquipmentServiceItem.Fields.Equipment_or_Service_ID), View.PackageBillableItemDropdown.Fields.Entity_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.PackageBillableItemDropdown.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the name of this view
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((True))> _
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
        End Class


        Partial Public Class PackageOrderSelectionList : Implements IClsDatabaseView, IClsDataDefinition
            '******************************************************************************
            '* This view is used to create the top section of the package order
            '* window
            '******************************************************************************

#Region " Data Definition "

            ''' <summary>
            ''' Return the configuration setting which specify how we update
            ''' the meta information at our control schemas
            ''' </summary>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim prop As New DBSchema.MetaSchemaProperties
                prop.ActionClass.Add("ConfigurationPackage")

                Return prop

            End Function


            'Create Select Query
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim schPkg As New ConfigurationPackage
                    Dim schPackageItem As New ConfigurationPackageItems
                    Dim schEqpMain As New EquipmentServiceMain
                    Dim schPSA As New ConfigurationPackageSiteAssoc
                    Dim schPOA As New ConfigurationPackageOrgAssoc

                    'Override the regular select clause so we can perform custom logic
                    Dim overrideFields As New DBFieldCollection
                    ' These three columns are written by hand after the generated clause, so they
                    ' are passed as overrides to keep the generated clause from emitting them a
                    ' second time.
                    overrideFields.Add(ViewFieldItem(View.PackageOrderSelectionList.Fields.Quantity_To_Create))
                    overrideFields.Add(ViewFieldItem(View.PackageOrderSelectionList.Fields.Total_One_Time_Cost))
                    overrideFields.Add(ViewFieldItem(View.PackageOrderSelectionList.Fields.Total_Recurring_Cost))

                    Dim SB As New Text.StringBuilder(1024)

                    'We don't want to include the aggregate functions in the simple select clause
                    SB.Append(View.CreateSelectClause(ViewFields, databaseType, overrideFields, Nothing, False, True, Nothing))
                    SB.Append(",")

                    'Add an alias for the quantity to create column so we can insert a value
                    SB.Append("0 AS ")
                    SB.Append(View.PackageOrderSelectionList.Fields.Quantity_To_Create.ToString)

                    'Write the sum statement for the Total One Time Cost column that takes the quantity of items needed into account.
                    SB.Append(", SUM(")
                    SB.Append(schEqpMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True))
                    SB.Append(" * ")
                    SB.Append(schPackageItem.Fn(ConfigurationPackageItems.Fields.Quantity_Needed, True))
                    SB.Append(")")
                    SB.Append(" AS ")
                    SB.Append(View.PackageOrderSelectionList.Fields.Total_One_Time_Cost.ToString)

                    'Write the sum statement for the Total Recurring Cost column that takes the quantity of items needed into account.
                    SB.Append(", SUM(")
                    SB.Append(schEqpMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True))
                    SB.Append(" * ")
                    SB.Append(schPackageItem.Fn(ConfigurationPackageItems.Fields.Quantity_Needed, True))
                    SB.Append(")")
                    SB.Append(" AS ")
                    SB.Append(View.PackageOrderSelectionList.Fields.Total_Recurring_Cost.ToString)

                    'Add the tables
                    SB.Append(FROM)
                    ' Package items are joined to their mains with an inner join, so an item whose
                    ' main is missing adds nothing to either total.
                    SB.Append(ADOMod.SQLInnerJoin(schEqpMain.TableName, schEqpMain.Fn(EquipmentServiceMain.Fields.GUID, False), _
                                                  schPackageItem.TableName, schPackageItem.Fn(ConfigurationPackageItems.Fields.EquipmentServiceMainGUID, False), True, Nothing, False))
                    ' The right outer join keeps every package, including one with no items. Such
                    ' a package gets a row whose totals are NULL.
                    SB.Append(ADOMod.SQLRightOuterJoin(schPackageItem.TableName, schPackageItem.Fn(ConfigurationPackageItems.Fields.PackageGUID, False), _
                                                  schPkg.TableName, schPkg.Fn(ConfigurationPackage.Fields.GUID, False), False, Nothing))
                    ' The site and organisation association joins come before the GROUP BY and the
                    ' SUM. Each association row repeats every item row it matches, so a group that
                    ' takes in two sites and three organisations counts each item six times. Any
                    ' further join added here that can match more than one row per item changes
                    ' both totals the same way.
                    SB.Append(ADOMod.SQLLeftOuterJoin(schPkg.TableName, schPkg.Fn(ConfigurationPackage.Fields.GUID, False), _
                                                  schPOA.TableName, schPOA.Fn(ConfigurationPackageOrgAssoc.Fields.PackageGUID, False), False, Nothing))
                    SB.Append(ADOMod.SQLLeftOuterJoin(schPkg.TableName, schPkg.Fn(ConfigurationPackage.Fields.GUID, False), _
                                                  schPSA.TableName, schPSA.Fn(ConfigurationPackageSiteAssoc.Fields.PackageGUID, False), False, Nothing))

                    'Group our results so that we get the sum of the one time costs
                    'do not want to group by these fields to the total from the data mains item needed.
                    SB.Append(View.CreateGroupByClause(ViewFields, databaseType, Nothing))

                    'Order by sort order
                    SB.Append(ORDERBY)
                    SB.Append(schPkg.Fn(ConfigurationPackage.Fields.SortOrder, True))

                    Return SB.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the field name from the  view that is being called from.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property Fn(ByVal whichField As View.PackageOrderSelectionList.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            'Get View Fields
            Private Function GetFields() As DBFieldCollection

                Dim schPkgList As New ConfigurationPackage
                Dim schEqpMain As New EquipmentServiceMain
                Dim schPSA As New ConfigurationPackageSiteAssoc
                Dim schPOA As New ConfigurationPackageOrgAssoc

                m_DbFields = New DBFieldCollection

                ' This field has no table or column. Its value comes only from the literal 0 in
                ' the select query, which is why it is in the override list there. Its type is
                ' Byte, which holds 0 to 255.
                m_DbFields.Add(New DBField(String.Empty, String.Empty, View.PackageOrderSelectionList.Fields.Quantity_To_Create.ToString, GetType(System.Byte), _
                                           Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                ' The query is grouped per package (its GUID, the bit columns MAX cannot take and
                ' the sort order). The other package columns hold the same value on every row of a
                ' package, so MAX returns that package's own value.
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.GUID), View.PackageOrderSelectionList.Fields.GUID.ToString, Unique.Utilities.DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.Package_Name), View.PackageOrderSelectionList.Fields.Package_Name.ToString, Unique.Utilities.DBField.SqlAggregateType.Max, Nothing, Nothing)
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.Description), View.PackageOrderSelectionList.Fields.Description.ToString, Unique.Utilities.DBField.SqlAggregateType.Max, Nothing, Nothing)
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.Limit_By_Site), View.PackageOrderSelectionList.Fields.Limit_By_Site.ToString, Unique.Utilities.DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.Limit_By_Organization), View.PackageOrderSelectionList.Fields.Limit_By_Organization.ToString, Unique.Utilities.DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.Limit_By_Subscriber_Type), View.PackageOrderSelectionList.Fields.Limit_By_Subscriber_Type.ToString, Unique.Utilities.DBField.SqlAggregateType.Max, Nothing, Nothing)
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.Package_Type), View.PackageOrderSelectionList.Fields.Package_Type.ToString, Unique.Utilities.DBField.SqlAggregateType.Max, Nothing, Nothing)
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.Package_Action), View.PackageOrderSelectionList.Fields.Package_Action.ToString, Unique.Utilities.DBField.SqlAggregateType.Max, Nothing, Nothing)
                ' The SQL for this column is the hand-written SUM(One_Time_Cost * Quantity_Needed)
                ' in the select query. This entry supplies the column name and marks it as summed.
                ' The alias in the query uses the same enum name, so renaming the enum member
                ' keeps the two matched.
                m_DbFields.Add(schEqpMain.DBFieldItem(EquipmentServiceMain.Fields.One_Time_Cost), View.PackageOrderSelectionList.Fields.Total_One_Time_Cost.ToString, Unique.Utilities.DBField.SqlAggregateType.Sum, Nothing, Nothing)
                m_DbFields.Add(schEqpMain.DBFieldItem(EquipmentServiceMain.Fields.Recurring_Cost), View.PackageOrderSelectionList.Fields.Total_Recurring_Cost.ToString, Unique.Utilities.DBField.SqlAggregateType.Sum, Nothing, Nothing)
                m_DbFields.Add(schPSA.DBFieldItem(ConfigurationPackageSiteAssoc.Fields.SiteGUID), View.PackageOrderSelectionList.Fields.SiteGUID.ToString, Unique.Utilities.DBField.SqlAggregateType.Max, Nothing, Nothing)
                m_DbFields.Add(schPOA.DBFieldItem(ConfigurationPackageOrgAssoc.Fields.OrganizationGUID), View.PackageOrderSelectionList.Fields.OrganizationGUID.ToString, Unique.Utilities.DBField.SqlAggregateType.Max, Nothing, Nothing)
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.Is_Private), View.PackageOrderSelectionList.Fields.Is_Private.ToString, Unique.Utilities.DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
                'On 9/12/2011 JIRA CT-636 Add PackageCategoryGUID field to the view to be used in inner join with ConfigurationPackageCategory table.
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.PackageCategoryGUID), View.PackageOrderSelectionList.Fields.PackageCategoryGUID.ToString, Unique.Utilities.DBField.SqlAggregateType.Max, Nothing, Nothing)
                'On 1/29/2012 JIRA CT-1405 Add sort order field to get the sort order of the package.
                m_DbFields.Add(schPkgList.DBFieldItem(ConfigurationPackage.Fields.SortOrder), View.PackageOrderSelectionList.Fields.SortOrder.ToString, Unique.Utilities.DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Returns the collection of DBFields from View
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns the DBField object for the passed in field name from this  view and the caches it 
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((False))> _
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.PackageOrderSelectionList.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the name of this view
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <System.ComponentModel.Browsable((True))> _
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
        End Class

        ''' <summary>
        ''' Returns the package item detail for a package that will be added to an
        ''' order. This is used in some sections of the package order window when
        ''' a user is selecting a package to create.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class PackageItemDetailList : Implements IClsDatabaseView, IClsDataDefinition

#Region " Data Definition "

            ''' <summary>
            ''' Return the configuration setting which specify how we update
            ''' the meta information at our control schemas
            ''' </summary>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim prop As New DBSchema.MetaSchemaProperties
                prop.ActionClass.Add("ConfigurationPackage")
                Return prop
            End Function


            'Create Select Query
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim schPackageItems As New ConfigurationPackageItems
                    Dim schEqpS As New EquipmentServiceMain
                    Dim schEqpSType As New EquipmentServiceType
                    Dim SB As New Text.StringBuilder(1024)
                    Dim addlfields As New DBFieldCollection

                    ' Type has no column of its own, so the generated clause must not emit it. The
                    ' CASE expression appended after the comma supplies it instead.
                    addlfields.Add(Me.ViewFieldItem(View.PackageItemDetailList.Fields.Type))
                    SB.Append(View.CreateSelectClause(ViewFields, databaseType, addlfields, Nothing, False, False, Nothing))
                    SB.Append(",")
                    ' An Is_Service_Type of 0 gives 'Equipment'. Any other value gives 'Service',
                    ' and so does NULL, because a comparison with NULL is not true and falls
                    ' through to ELSE.
                    SB.Append(CreateTypeField(schEqpSType))

                    SB.Append(FROM)
                    ' Both joins are inner joins. A package item with no matching main is not
                    ' listed, and neither is one whose main has no matching type.
                    SB.Append(ADOMod.SQLInnerJoin(schPackageItems.TableName, schPackageItems.Fn(ConfigurationPackageItems.Fields.EquipmentServiceMainGUID, False), _
                                                schEqpS.TableName, schEqpS.Fn(EquipmentServiceMain.Fields.GUID, False), True, Nothing, False))
                    SB.Append(ADOMod.SQLInnerJoin(schEqpS.TableName, schEqpS.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), _
                                                  schEqpSType.TableName, schEqpSType.Fn(EquipmentServiceType.Fields.GUID, False), False, Nothing, False))

                    Return SB.ToString
                End Get
            End Property

            'Create Type Field
            Private Function CreateTypeField(ByVal schType As EquipmentServiceType) As String

                'This function will populate the type column with equipment or service
                'based on the value that is in the cairs equipment service type table.
                'If Is Service Type column in CTP_Equipment_Service_Type = 0 then
                'equipment else service


                Return String.Concat("(CASE WHEN ", schType.Fn(EquipmentServiceType.Fields.Is_Service_Type, True), " = 0 THEN ", "'Equipment'", " ELSE ", "'Service'", " END) AS ", _
                                    View.PackageItemDetailList.Fields.Type.ToString)
            End Function

#End Region
        End Class

    End Class

End Namespace
