' Describes five database views as pairs of SQL SELECT text and matching field collections. Each
' class builds its view query from table schema objects with a StringBuilder and join helpers.
' Each also builds its DBFieldCollection on first use, caches it in m_DbFields, and looks fields
' up in it by enum member name. GetMetaProperties tags every view with a WorkOrder or
' ConfigurationPackage action class. WorkProjectWithManagerRefTCO reads from the
' WorkProjectWithManagerRef view instead of from tables, and reports that view through
' DependentViews. Where a query calls CreateSelectClause, the columns added in GetFields decide
' the select list, so the two must change together.
Imports System.Text
Imports Unique.Utilities.Extensions
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Schema.Data
Imports Unique.CAIRS.Common.Schema.Table
Imports Unique.CAIRS.Common.Schema.View

Namespace Schema
Partial Public Class View
    Partial Class WorkProjectWithManagerRef
        Implements IClsDatabaseView
        Implements IClsDataDefinition



        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim result As New MetaSchemaProperties
            result.ActionClass.Add("WorkOrder")
            Return result
        End Function


        ''' <summary>
        ''' The query selects every WorkProject column, then RMGuidResolved, then a subscriber name
        ''' column. WorkProject is inner-joined to Site and left-joined to SubscriberMain and
        ''' OrgData. The inner join drops any work project whose SiteGUID matches no Site row. The
        ''' two left joins keep projects that have no subscriber or no organization, with NULL in
        ''' the columns taken from those tables.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim work As New Table.WorkProject
                Dim org As New Table.OrgData
                Dim site As New Table.Site
                Dim sub_ As New Table.SubscriberMain
                Dim sb As New System.Text.StringBuilder(1024)

                sb.Append("SELECT ")
                sb.Append(work.TableName)
                sb.Append(".*")

                sb.Append(",")
                ' RMGuidResolved is registered in GetFields as Site.ResourceManagerGUID, so
                ' reading it through ViewFields here builds the cache before the text is produced
                ' for the given database type.
                sb.Append(AdditionalViewFieldItem(AdditionalFields.RMGuidResolved).BuildFieldAsNameInViewFieldForSqlQuery(databaseType))

                sb.Append(",")

                ' The helper appends its column text directly into sb under the Subscriber_Name
                ' name. The comma appended just above separates it from RMGuidResolved.
                sub_.CreateSubcriberLookupViewField(sb, AdditionalFields.Subscriber_Name.ToString())
                sb.Append(FROM)
                ' Only the first join of each chain passes True. The two left joins that follow
                ' attach to the FROM source this call has already written, so they must stay after
                ' it.
                sb.Append(SQLInnerJoin(work.TableName, work.Fn(WorkProject.Fields.SiteGUID), site.TableName, site.Fn(Table.Site.Fields.GUID), True))

                sb.Append(SQLLeftOuterJoin(work.TableName, work.Fn(WorkProject.Fields.SubscriberGUID), sub_.TableName, sub_.Fn(Table.SubscriberMain.Fields.GUID)))

                sb.Append(SQLLeftOuterJoin(work.TableName, work.Fn(WorkProject.Fields.OrganizationGUID), org.TableName, org.Fn(Table.OrgData.Fields.GUID)))
                Return sb.ToString()
            End Get
        End Property


        ''' <summary>
        ''' Returns the column name of a WorkProject field, e.g. SiteGUID gives "SiteGUID". With
        ''' includeViewName True it gives ViewName followed by ".SiteGUID", for use where the view's
        ''' own name has to qualify the column.
        ''' </summary>
        ReadOnly Property Fn(whichField As WorkProject.Fields, Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(ViewName, ".", whichField.ToString)
                Else
                    Return whichField.ToString
                End If

            End Get
        End Property


        ''' <summary>
        ''' Starts from the WorkProject table fields and appends two renamed columns. The resulting
        ''' order (work project columns, RMGuidResolved, Subscriber_Name) is the same order in which
        ''' CreateViewSelectQueryText writes them. Subscriber_Name is registered from
        ''' SubscriberMain.First_Name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim result As DBFieldCollection
            Dim work As New Table.WorkProject
            Dim org As New Table.OrgData
            Dim site As New Table.Site
            Dim Sub_ As New Table.SubscriberMain

            result = work.DBFields
            result.Add(site(Table.Site.Fields.ResourceManagerGUID), AdditionalFields.RMGuidResolved.ToString)
            result.Add(Sub_(Table.SubscriberMain.Fields.First_Name), AdditionalFields.Subscriber_Name.ToString)
            Return result
        End Function

        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built once per instance on the first read and then reused. ViewFieldItem and
                ' AdditionalViewFieldItem both read through this property, so neither can see an
                ' empty cache.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        ReadOnly Property ViewFieldItem(whichField As WorkProject.Fields) As DBField
            Get

                Return ViewFields(whichField.ToString)
            End Get
        End Property


        Enum AdditionalFields
            RMGuidResolved
            Subscriber_Name
        End Enum


        ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                Return ViewFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

    Partial Class WorkProjectWithManagerRefTCO
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim result As New MetaSchemaProperties
            result.ActionClass.Add("WorkOrder")
            Return result
        End Function


        ''' <summary>
        ''' Builds on the WorkProjectWithManagerRef view rather than on tables, adding one column,
        ''' TCOGuidResolved. That column keeps the project's own TCOGuid and falls back to the TCO
        ''' linked to the project's organization when TCOGuid is NULL.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim baseView As New DTO.View.WorkProjectWithManagerRef.SchemaName
                Dim tco As New DTO.Table.OrgTCOAssoc.SchemaName
                Dim sb As New System.Text.StringBuilder(1024)
                ' Worked example: a project with TCOGuid NULL, whose organization has an
                ' OrgTCOAssoc row pointing at TCO X, gets TCOGuidResolved = X. A project with
                ' TCOGuid Y gets Y. A project with no TCOGuid and no association row gets NULL
                ' through the left join. An organization with two association rows yields two rows
                ' for the same project.
                sb.Append(String.Format("SELECT {0}.*, 
                        CASE WHEN {1} IS NULL THEN {2}
                            ELSE {3} END AS {4}
                        FROM {5} LEFT OUTER JOIN
                         {6} ON {7} = {8}",
                                        baseView.TableOrViewName, baseView.FnTCOGuid(True), tco.FnTCOGUID(True), baseView.FnTCOGuid(True), FnAdditional(AdditionalFields.TCOGuidResolved), baseView.TableOrViewName, tco.TableOrViewName, baseView.FnOrganizationGUID(True), tco.FnOrgGUID(True)))

                Return sb.ToString()
            End Get
        End Property


        ReadOnly Property Fn(whichField As WorkProject.Fields, Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(ViewName, ".", whichField.ToString)
                Else
                    Return whichField.ToString
                End If

            End Get
        End Property


        ''' <summary>
        ''' Takes the base view's full field list and appends its TCOGuid field a second time under
        ''' the name TCOGuidResolved, to describe the CASE column. The base instance is created only
        ''' for this call.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim result As DBFieldCollection
            Dim work As New Schema.View.WorkProjectWithManagerRef

            result = work.ViewFields
            result.Add(work.ViewFieldItem(WorkProject.Fields.TCOGuid), AdditionalFields.TCOGuidResolved.ToString)

            Return result
        End Function

        ''' <summary>
        ''' The select text reads from WorkProjectWithManagerRef, so that view is returned as the
        ''' one this view depends on.
        ''' </summary>
        Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim result As New List(Of IClsDatabaseView)
            result.Add(New WorkProjectWithManagerRef)
            Return result

        End Function

        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        ReadOnly Property ViewFieldItem(whichField As WorkProject.Fields) As DBField
            Get

                Return ViewFields(whichField.ToString)
            End Get
        End Property


        Enum AdditionalFields
            TCOGuidResolved
            Subscriber_Name
        End Enum


        ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                Return ViewFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

    Partial Class ConfigurationPackageListTotals
        Implements IClsDatabaseView
        Implements IClsDataDefinition


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim result As New MetaSchemaProperties
            result.ActionClass.Add("ConfigurationPackage")
            Return result
        End Function


        ''' <summary>
        ''' The query totals service costs per configuration package. It selects the GroupBy package
        ''' columns and the two Sum columns, then every package column again, and groups by the same
        ''' field list.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim pack As New Table.ConfigurationPackage
                Dim services As New Table.EquipmentServiceMain
                Dim items As New Table.ConfigurationPackageItems

                Dim sb As New System.Text.StringBuilder(1500)
                ' The field list comes first, followed by pack.*. Every package column in
                ' ViewFields is tagged GroupBy, so listing the package table's columns again stays
                ' consistent with the grouping.
                sb.Append(CreateSelectClause(ViewFields, databaseType, , pack.TableName))
                sb.Append(",")
                sb.Append(pack.TableName)
                sb.Append(".*")

                sb.Append(FROM)
                ' Services are inner-joined to package items first, then the right outer join
                ' keeps every package, including one with no items. For such a package the service
                ' cost columns are NULL, so its SQL SUM totals come out NULL rather than 0.
                sb.Append(SQLInnerJoin(services.TableName, services.Fn(Table.EquipmentServiceMain.Fields.GUID), items.TableName, items.Fn(Table.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID), True))

                sb.Append(SQLRightOuterJoin(items.TableName, items.Fn(Table.ConfigurationPackageItems.Fields.PackageGUID), pack.TableName, pack.Fn(Table.ConfigurationPackage.Fields.GUID)))


                ' Built from the same ViewFields as the select clause, so the grouping columns
                ' follow the GroupBy tags set in GetFields.
                sb.Append(CreateGroupByClause(ViewFields, databaseType))

                Return sb.ToString()
            End Get
        End Property

        ReadOnly Property Fn(whichField As Table.ConfigurationPackage.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property


        ''' <summary>
        ''' Every package column is tagged GroupBy before the cost columns are added, so the loop
        ''' touches only package columns. Worked example: a package with two items whose services
        ''' have One_Time_Cost 100 and 50 gets Total_One_Time_Cost = 150.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim pack As New Table.ConfigurationPackage
            Dim services As New Table.EquipmentServiceMain
            Dim items As New Table.ConfigurationPackageItems

            m_DbFields = pack.DBFields

            For Each field As DBField In m_DbFields
                field.SqlAggregateTypeValue = DBField.SqlAggregateType.GroupBy
            Next


            m_DbFields.Add(services(EquipmentServiceMain.Fields.One_Time_Cost), AdditionalFields.Total_One_Time_Cost.ToString, DBField.SqlAggregateType.Sum)

            m_DbFields.Add(services(EquipmentServiceMain.Fields.Recurring_Cost), AdditionalFields.Total_Recurring_Cost.ToString, DBField.SqlAggregateType.Sum)
            Return m_DbFields
        End Function

        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        ReadOnly Property ViewFieldItem(whichField As Table.ConfigurationPackage.Fields) As DBField
            Get
                ' Reading ViewFields fills m_DbFields itself, so this line only makes sure the
                ' cache is built before the lookup by enum name.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property


        Enum AdditionalFields
            Total_One_Time_Cost
            Total_Recurring_Cost
        End Enum

        ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

    Partial Class ConfigurationPackagesWithCategories
        Implements IClsDatabaseView
        Implements IClsDataDefinition


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim result As New MetaSchemaProperties
            result.ActionClass.Add("ConfigurationPackage")
            Return result
        End Function


        ''' <summary>
        ''' The query selects only the eight registered columns. It left-joins each package to its
        ''' site associations and to its category, giving one row per package and site pair. A
        ''' package with no site or no category is kept, with NULL in those columns.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim pack As New Table.ConfigurationPackage
                Dim category As New Table.ConfigurationPackageCategory
                Dim sites As New Table.ConfigurationPackageSiteAssoc

                Dim sb As New System.Text.StringBuilder(1500)
                sb.Append(CreateSelectClause(ViewFields, databaseType))


                sb.Append(FROM)
                ' The package join columns are written as this view's own enum names. Fields.GUID
                ' and Fields.PackageCategoryGUID must therefore keep the same spelling as the
                ' ConfigurationPackage columns they stand for.
                sb.Append(SQLLeftOuterJoin(pack.TableName, Fields.GUID.ToString, sites.TableName, sites.Fn(Table.ConfigurationPackageSiteAssoc.Fields.PackageGUID), True))
                sb.Append(SQLLeftOuterJoin(pack.TableName, Fields.PackageCategoryGUID.ToString, category.TableName, category.Fn(Table.ConfigurationPackageCategory.Fields.GUID)))

                Return sb.ToString
            End Get
        End Property

        ReadOnly Property Fn(whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property


        ''' <summary>
        ''' Builds a new collection rather than starting from the package table fields, so only
        ''' these eight columns, in this order, make up the select list.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim pack As New Table.ConfigurationPackage
            Dim cat As New Table.ConfigurationPackageCategory
            Dim sites As New Table.ConfigurationPackageSiteAssoc

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(pack(Table.ConfigurationPackage.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(pack(Table.ConfigurationPackage.Fields.PackageCategoryGUID), Fields.PackageCategoryGUID.ToString)
            m_DbFields.Add(pack(Table.ConfigurationPackage.Fields.Package_Action), Fields.Package_Action.ToString)
            m_DbFields.Add(pack(Table.ConfigurationPackage.Fields.Package_Name), Fields.Package_Name.ToString)
            m_DbFields.Add(pack(Table.ConfigurationPackage.Fields.Package_Type), Fields.Package_Type.ToString)
            m_DbFields.Add(pack(Table.ConfigurationPackage.Fields.Is_Private), Fields.Is_Private.ToString)
            m_DbFields.Add(sites(Table.ConfigurationPackageSiteAssoc.Fields.SiteGUID), Fields.SiteGUID.ToString)
            m_DbFields.Add(cat(Table.ConfigurationPackageCategory.Fields.Configuration_Package_Category), Fields.Configuration_Package_Category.ToString)
            Return m_DbFields
        End Function

        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        Public Enum Fields
            GUID
            PackageCategoryGUID
            Package_Action
            Package_Name
            Package_Type
            Is_Private
            SiteGUID
            Configuration_Package_Category
            IsConfigurationItem
        End Enum
    End Class

    Partial Class ConfigurationPackageList
        Implements IClsDatabaseView
        Implements IClsDataDefinition


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim result As New MetaSchemaProperties
            result.ActionClass.Add("ConfigurationPackage")
            Return result
        End Function


        ''' <summary>
        ''' The query joins packages to organizations, sites and category, returning one row per
        ''' combination. A package linked to 2 organizations and 3 sites yields 6 rows, and a
        ''' package with no links still yields one row with NULL link columns.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim pack As New Table.ConfigurationPackage
                Dim sites As New Table.Site
                Dim siteLink As New Table.ConfigurationPackageSiteAssoc
                Dim orgs As New Table.OrgData
                Dim orgLink As New Table.ConfigurationPackageOrgAssoc
                Dim category As New Table.ConfigurationPackageCategory

                Dim sb As New System.Text.StringBuilder(1500)
                sb.Append(CreateSelectClause(ViewFields, databaseType, , pack.TableName))
                sb.Append(",")
                sb.Append(pack.TableName)
                sb.Append(".*")
                sb.Append(FROM)
                sb.Append(pack.TableName)
                sb.Append(" LEFT OUTER JOIN ")
                ' The inner join of OrgData and its association table is nested inside the left
                ' outer join, and the ON clause that follows ties it to the package. Association
                ' rows pointing at a missing organization are dropped without dropping the
                ' package.
                sb.Append(SQLInnerJoin(orgs.TableName, orgs.Fn(Table.OrgData.Fields.GUID), orgLink.TableName, orgLink.Fn(Table.ConfigurationPackageOrgAssoc.Fields.OrganizationGUID), True))
                sb.Append([ON])
                sb.Append(pack.Fn(Table.ConfigurationPackage.Fields.GUID, True))
                sb.Append(EQUAL)

                sb.Append(orgLink.Fn(Table.ConfigurationPackageOrgAssoc.Fields.PackageGUID, True))


                sb.Append(" LEFT OUTER JOIN ")

                ' The site link uses the same nested pattern as the organization link: the inner
                ' join first pairs Site with its association rows, then the ON clause below
                ' attaches them to the package.
                sb.Append(SQLInnerJoin(sites.TableName, sites.Fn(Table.Site.Fields.GUID), siteLink.TableName, siteLink.Fn(Table.ConfigurationPackageSiteAssoc.Fields.SiteGUID), True))

                sb.Append([ON])
                sb.Append(pack.Fn(Table.ConfigurationPackage.Fields.GUID, True))
                sb.Append(EQUAL)

                sb.Append(siteLink.Fn(Table.ConfigurationPackageSiteAssoc.Fields.PackageGUID, True))


                ' The category join matches the category GUID against the package's
                ' PackageCategoryGUID, so a package with no category keeps a NULL category name.
                sb.Append(String.Format(" LEFT OUTER JOIN {0} 
                        ON {1} 
                        = {2}", category.TableName, category.Fn(Table.ConfigurationPackageCategory.Fields.GUID, True), pack.Fn(Table.ConfigurationPackage.Fields.PackageCategoryGUID, True)))
                Return sb.ToString()
            End Get
        End Property

        ReadOnly Property Fn(whichField As Table.ConfigurationPackage.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property


        ''' <summary>
        ''' Starts from the package table fields, then adds five columns taken from the linked
        ''' tables. Each one is renamed with NameInView before it is added, so view columns such as
        ''' Site and Organization do not take the source table's column names.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim pack As New Table.ConfigurationPackage

            m_DbFields = pack.DBFields

            Dim df As DBField

            Dim Site As New Table.Site
            df = Site(Table.Site.Fields.Site)
            df.NameInView = AdditionalFields.Site.ToString


            m_DbFields.Add(df)

            Dim SiteLink As New Table.ConfigurationPackageSiteAssoc
            df = SiteLink(Table.ConfigurationPackageSiteAssoc.Fields.SiteGUID)
            df.NameInView = AdditionalFields.SiteGUID.ToString

            m_DbFields.Add(df)
            Dim org As New Table.OrgData
            df = org(Table.OrgData.Fields.Organization_Name)
            df.NameInView = AdditionalFields.Organization.ToString
            m_DbFields.Add(df)


            Dim orgLink As New Table.ConfigurationPackageOrgAssoc
            df = orgLink(Table.ConfigurationPackageOrgAssoc.Fields.OrganizationGUID)
            df.NameInView = AdditionalFields.OrganizationGUID.ToString

            m_DbFields.Add(df)
            Dim category As New Table.ConfigurationPackageCategory
            df = category(Table.ConfigurationPackageCategory.Fields.Configuration_Package_Category)
            df.NameInView = AdditionalFields.Configuration_Package_Category.ToString
            m_DbFields.Add(df)
            Return m_DbFields
        End Function

        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
    End Class
End Class
End Namespace
