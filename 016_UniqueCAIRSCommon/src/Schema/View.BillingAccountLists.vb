' Describes several database views over billing accounts as lists of DBField entries, each pairing
' a source table, a column or SQL expression, an alias and a .NET type. Each class builds its
' field list on first access to ViewFields and caches it in m_DbFields. Where a class builds its
' own SELECT text, it hands that same field list to CreateSelectClause and then appends the joins,
' so every table or alias named by a field must also be joined in. BillingAccountList links
' accounts to their organization, site and subscriber associations, and uses the subscriber's site
' when the account has no site of its own. BillingAccountUnofficialByNumber joins each account to
' its latest billing-history row and its assignment records, and keeps only one account type.
Option Explicit On
Option Strict On

Imports Infragistics.Win.UltraWinGrid
Imports Unique.Cairs.Utility.UI.Winforms
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.CUtil

Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
    Partial Public Class View
        ''' <summary>
        '''  Represents the BillingAccountBySiteAndOrg View
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class BillingAccountBySiteAndOrg
            Implements IClsDatabaseView, IClsDataDefinition
#Region "Fields"
            ''' <summary>
            ''' The member names double as column aliases, because Fn and GetFields both use
            ''' ToString. Renaming a member therefore renames the view column that callers read.
            ''' </summary>
            Public Enum Fields
                GUID
                Account_Number
                SiteGUID
                OrgGUID
            End Enum

            ''' <summary>
            ''' Returns the alias rather than the underlying column name. For example,
            ''' Fields.OrgGUID gives "OrgGUID", even though the column behind it is the org
            ''' association's OrganizationGUID.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As BillingAccountBySiteAndOrg.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Builds four fields from three table schemas: GUID and Account_Number from the
            ''' account table, SiteGUID from the site association and OrgGUID from the org
            ''' association. Each field gets the matching enum name as its alias.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim schema As New BillingAccount
                Dim schemaSiteAssoc As New BillingAccountSiteAssoc
                Dim schemaOrgAssoc As New BillingAccountOrgAssoc
                ' Assigns the cache directly as well as returning it. A direct call therefore
                ' replaces any collection that ViewFields already handed out.
                m_DbFields = New DBFieldCollection()
                m_DbFields.Add(New DBField(schema.TableName, schema.Fn(BillingAccount.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schema.TableName, schema.Fn(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schemaSiteAssoc.TableName, schemaSiteAssoc.Fn(BillingAccountSiteAssoc.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schemaOrgAssoc.TableName, schemaOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID), Fields.OrgGUID.ToString, GetType(Guid)))

                Return m_DbFields
            End Function

#End Region

#Region "View"
            ''' <summary>
            ''' Returns the fields in the view
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the field list on first access. Later calls return the same
                    ' collection instance, so a change made by one caller is seen by every other
                    ' caller.
                    If m_DbFields Is Nothing Then
                        m_DbFields = Me.GetFields()
                    End If
                    Return Me.m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns a single field in the view
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Goes through ViewFields so that the first lookup triggers the build. The key
                    ' is the enum name: Fields.SiteGUID looks up "SiteGUID", which matches the
                    ' alias set in GetFields.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' The name is a literal here, while the other classes in this file return
            ''' ViewNameShared.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return "BillingAccountBySiteAndOrg"
                End Get
            End Property

#End Region

#Region "Helper Methods and Properties"
            ''' <summary>
            ''' Describes a relationship whose key is this view's GUID column and whose displayed
            ''' value is Account_Number, for use by fields in other schemas that point at billing
            ''' accounts. It is Shared and creates a new view object on each call;
            ''' limitDropdownResults is passed through unchanged.
            ''' </summary>
            Friend Shared Function GUIDRelationship(Optional ByVal limitDropdownResults As Boolean = True, Optional customTranslatedFieldName As String = Nothing) As DBField.SchemaRelationship
                Dim viewSchema As New BillingAccountBySiteAndOrg
                Dim relationship = New DBField.SchemaRelationship(viewSchema, Fields.GUID.ToString, limitDropdownResults, Fields.Account_Number.ToString)

                ' VB's string comparison treats Nothing like an empty string. An empty argument is
                ' therefore ignored just like an omitted one, and the relationship keeps its
                ' default translated name.
                If customTranslatedFieldName <> Nothing Then
                    relationship.CustomTranslatedFieldName = customTranslatedFieldName
                End If

                Return relationship
            End Function
#End Region
        End Class

        Partial Public Class BillingAccountBySite
            Inherits ViewSiteAssociation

            ''' <summary>
            ''' Returns the same two action-class names as the other views in this file. A new
            ''' instance is built on every call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties
                Dim props As New MetaSchemaProperties
                props.ActionClass.Add("BillingAccount")
                props.ActionClass.Add("BilledAssignmentAccount")
                Return props
            End Function

#Region "Constructors"
            ''' <summary>
            ''' Passes the account table schema and its site association schema to
            ''' ViewSiteAssociation. The field list and SELECT text of this class come from that
            ''' base.
            ''' </summary>
            Public Sub New()
                MyBase.New(New BillingAccount, New BillingAccountSiteAssoc)
            End Sub

#End Region

#Region "Fields"

            ''' <summary>
            ''' Indexes a fresh BillingAccountSiteAssoc through its default property on each call,
            ''' returning that table's SiteGUID field.
            ''' </summary>
            Protected Overrides ReadOnly Property SiteDBField As DBField
                Get
                    Return (New BillingAccountSiteAssoc())(BillingAccountSiteAssoc.Fields.SiteGUID)
                End Get
            End Property

            ''' <summary>
            ''' Hands the query text from the base through unchanged.
            ''' </summary>
            Public Overrides ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String
                Get
                    Return MyBase.CreateViewSelectQueryText(databaseType)
                End Get
            End Property

            ''' <summary>
            ''' Takes the account table's enum, not a view enum, and resolves it to the PermName of
            ''' the matching view field. With IncludeTableInName it returns ViewName &amp; "." &amp;
            ''' PermName, which is the form needed inside SQL that names the view.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal WhichField As BillingAccount.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    ' Only account fields that the base view holds under the same enum name can be
                    ' resolved here.
                    Dim fieldName As String = Me.ViewFieldItem(WhichField).PermName
                    If IncludeTableInName Then
                        fieldName = Me.ViewName & "." & fieldName
                    End If
                    Return fieldName
                End Get
            End Property


            ''' <summary>
            ''' Gets the database view name
            ''' </summary>
            Public Overrides ReadOnly Property ViewName As String
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Gets the collection of DB Fields in this view
            ''' </summary>
            Public Overrides ReadOnly Property ViewFields As DBFieldCollection
                Get
                    Return MyBase.ViewFields
                End Get
            End Property
            ''' <summary>
            ''' Gets the DB Field in this view with a given name
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As BillingAccount.Fields) As DBField
                Get
                    ' Looks up by the BillingAccount enum name, so the keys in the base view's
                    ' collection must equal those enum names.
                    Return Me.ViewFields.Item(whichField.ToString)
                End Get
            End Property

#End Region
        End Class

        ''' <summary>
        ''' View that shows billing accounts and associated subscriber and site/org data 
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class BillingAccountList
            Implements IClsDatabaseView, IClsDataDefinition, IClsPrimaryRecord

            ''' <summary>
            ''' Does no setup; the field list is built lazily by ViewFields.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Lists the action-class names tied to this view; BillingAccountUnofficialByNumber
            ''' returns the same two.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New MetaSchemaProperties
                props.ActionClass.Add("BillingAccount")
                props.ActionClass.Add("BilledAssignmentAccount")
                Return props
            End Function

#Region "Fields"
            ''' <summary>
            ''' Each member is the alias of one column that GetFields adds, converted to text with
            ''' ToString. Site_GUID and Site_Name are computed fallbacks, and Subscriber and
            ''' IsAssigned are SQL expressions rather than stored columns.
            ''' </summary>
            Public Enum Fields
                GUID
                SubscriberGUID
                Subscriber
                Allow_Recurring_Charges
                Allow_Call_Charges
                Allow_One_Time_Charges
                Account_Number
                Account_Type
                Site_GUID
                Site_Name
                Org_GUID
                Created_Date
                Organization_Name
                BillingAddressGUID
                ' True when the account has an organisation, subscriber or site association (as 018 BillingAccount's Do_IsAssigned checks).
                IsAssigned
            End Enum

#Region "Overrides"

            ''' <summary>
            '''  Add joins to the base query and return the create view query for this view.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' ViewSchema supplies the table schemas and the alias for the second Site
                    ' join. The same helper is used in GetFields, so the table names in the joins
                    ' line up with those recorded on the fields.
                    Dim sch = New ViewSchema
                    Dim sqlCriteria As New Text.StringBuilder(1500)

                    ' The select list comes from ViewFields, so every table its fields reference
                    ' must appear in the join chain below. That means Account, the org, site and
                    ' subscriber associations, Org, Site, Subscriber and the Site alias.
                    sqlCriteria.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    sqlCriteria.Append(FROM)

                    ' DAOSqlJoin appends its join clauses directly to the same StringBuilder after
                    ' FROM.
                    Dim sqlJoin As New DAOSqlJoin(sqlCriteria)
                    ' Every join starts from or chains off the account table. The trailing True is
                    ' passed only on this first join.
                    sqlJoin.AddLeftOuterJoin(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.GUID), sch.AccOrgAssoc.TableName, sch.AccOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.BillingAccountGUID), True)
                    ' Left outer joins keep accounts that have no organization; those rows get
                    ' NULL org columns, which IsAssigned then reads as not assigned through the
                    ' org.
                    sqlJoin.AddLeftOuterJoin(sch.AccOrgAssoc.TableName, sch.AccOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID), sch.Org.TableName, sch.Org.Fn(OrgData.Fields.GUID))

                    'lookup site by billing account
                    sqlJoin.AddLeftOuterJoin(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.GUID), sch.AccSiteAssoc.TableName, sch.AccSiteAssoc.Fn(BillingAccountSiteAssoc.Fields.BillingAccountGUID))
                    ' This is the account's own site, and it is the first choice in the Site_GUID
                    ' and Site_Name expressions.
                    sqlJoin.AddLeftOuterJoin(sch.AccSiteAssoc.TableName, sch.AccSiteAssoc.Fn(BillingAccountSiteAssoc.Fields.SiteGUID), sch.Site.TableName, sch.Site.Fn(Site.Fields.GUID))

                    'then by subscriber if we don't get it from the account
                    sqlJoin.AddLeftOuterJoin(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.GUID), sch.SubAssoc.TableName, sch.SubAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID))
                    ' The subscriber is reached through the subscriber association, so an account
                    ' with no subscriber still appears, with NULL subscriber columns.
                    sqlJoin.AddLeftOuterJoin(sch.SubAssoc.TableName, sch.SubAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), sch.Subscriber.TableName, sch.Subscriber.Fn(SubscriberMain.Fields.GUID))
                    ' Joins Site a second time under AltNameSiteForSubscriber, keyed on the
                    ' subscriber's SiteGUID. The alias keeps this join apart from the account's
                    ' direct site join, and GetFields_SiteGUID and GetFields_SiteName refer to it
                    ' by name.
                    sqlJoin.AddLeftOuterJoin(sch.Subscriber.TableName, sch.Subscriber.Fn(SubscriberMain.Fields.SiteGUID), sch.Site.TableName, sch.Site.Fn(Site.Fields.GUID), False, sch.AltNameSiteForSubscriber)

                    ' Produces SELECT list + FROM + the join chain, with no WHERE clause, so every
                    ' account row is included.
                    Return sqlCriteria.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the formatted field names from their equivalent table column names
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(whichField As View.BillingAccountList.Fields) As String
                Get
                    ' Returns the alias only. To qualify the column for SQL, combine it with
                    ' ViewName.
                    Return whichField.ToString
                End Get
            End Property
#End Region

            ''' <summary>
            ''' Mixes plain columns, each with its source table, and computed expressions, which are
            ''' given an empty table name because they span several tables. The result is cached in
            ''' m_DbFields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch = New ViewSchema
                m_DbFields = New DBFieldCollection()
                m_DbFields.Add(New DBField(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(sch.SubAssoc.TableName, sch.SubAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, GetType(Guid)))

                m_DbFields.Add(New DBField(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))
                ' Subscriber is a computed full name. In SQL Server, + returns NULL by default
                ' when either part is NULL, so an account with no subscriber, or with a NULL name
                ' part, gets NULL here.
                m_DbFields.Add(New DBField(String.Empty, GetFields_SubscriberExpr(sch), Fields.Subscriber.ToString, GetType(String)))
                m_DbFields.Add(New DBField(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.Allow_Call_Charges), Fields.Allow_Call_Charges.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.Allow_One_Time_Charges), Fields.Allow_One_Time_Charges.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.Allow_Recurring_Charges), Fields.Allow_Recurring_Charges.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString, GetType(Byte)))
                ' Site_GUID comes from a CASE expression that falls back to the subscriber's site;
                ' see GetFields_SiteGUID.
                m_DbFields.Add(New DBField(String.Empty, GetFields_SiteGUID(sch), Fields.Site_GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(String.Empty, GetFields_SiteName(sch), Fields.Site_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(sch.Org.TableName, sch.Org.Fn(OrgData.Fields.GUID), Fields.Org_GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.Created_Date), Fields.Created_Date.ToString, GetType(Date)))
                m_DbFields.Add(New DBField(sch.Org.TableName, sch.Org.Fn(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.BillingAddressGUID), Fields.BillingAddressGUID.ToString, GetType(Guid)))
                ' IsAssigned is 1 when any of the three association columns is non-NULL after the
                ' outer joins. For example, an account with only a subscriber association gives 1,
                ' and one with no associations gives 0. The CAST to bit lets the value map to
                ' Boolean.
                m_DbFields.Add(New DBField(String.Empty, "CAST(CASE WHEN " & sch.AccOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID, True) & " IS NOT NULL OR " &
                    sch.SubAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID, True) & " IS NOT NULL OR " &
                    sch.AccSiteAssoc.Fn(BillingAccountSiteAssoc.Fields.SiteGUID, True) & " IS NOT NULL THEN 1 ELSE 0 END AS bit)", Fields.IsAssigned.ToString, GetType(Boolean)))

                ' Returns the same instance that was just stored in m_DbFields.
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Builds a table-qualified expression such as Subscriber.First_Name + ' ' +
            ''' Subscriber.Last_Name, with the real table name coming from the schema. A "First" and
            ''' a "Last" value produce "First Last".
            ''' </summary>
            Private Function GetFields_SubscriberExpr(sch As ViewSchema) As String
                Dim fieldExpr As String

                fieldExpr = sch.Subscriber.Fn(SubscriberMain.Fields.First_Name, True) & " + ' ' + " & sch.Subscriber.Fn(SubscriberMain.Fields.Last_Name, True)

                Return fieldExpr
            End Function

            ''' <summary>
            ''' Prefers the account's own site GUID and falls back to the subscriber's site. An
            ''' account with a direct site association returns that site. One without, but with a
            ''' subscriber whose SiteGUID is set, returns the aliased site's GUID. With neither, the
            ''' value is NULL.
            ''' </summary>
            Private Function GetFields_SiteGUID(sch As ViewSchema) As String
                Dim fieldExprSite, fieldExprSubscriberSite, fieldExprCase As String

                fieldExprSite = sch.Site.Fn(Site.Fields.GUID, True)
                ' Qualified by hand with the alias, because Fn with True would prefix the real
                ' Site table name, and that refers to the direct-site join.
                fieldExprSubscriberSite = sch.AltNameSiteForSubscriber & "." & sch.Site.Fn(Site.Fields.GUID)

                fieldExprCase = "CASE WHEN " & fieldExprSite & " IS NULL THEN " & fieldExprSubscriberSite & " ELSE " & fieldExprSite & " END"

                Return fieldExprCase
            End Function

            ''' <summary>
            ''' Uses the same fallback as GetFields_SiteGUID, applied to the site name column, so
            ''' the name always comes from the same join as the GUID.
            ''' </summary>
            Private Function GetFields_SiteName(sch As ViewSchema) As String
                Dim fieldExprSite, fieldExprSubscriberSite, fieldExprCase As String

                fieldExprSite = sch.Site.Fn(Site.Fields.Site, True)
                ' Qualified with the subscriber-site alias for the same reason as in
                ' GetFields_SiteGUID.
                fieldExprSubscriberSite = sch.AltNameSiteForSubscriber & "." & sch.Site.Fn(Site.Fields.Site)

                fieldExprCase = "CASE WHEN " & fieldExprSite & " IS NULL THEN " & fieldExprSubscriberSite & " ELSE " & fieldExprSite & " END"

                Return fieldExprCase
            End Function

#End Region

#Region "The view"

            ''' <summary>
            ''' Returns the fields in the view
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds on first access only. Later calls and ViewFieldItem share the cached
                    ' collection.
                    If m_DbFields Is Nothing Then
                        m_DbFields = Me.GetFields()
                    End If
                    Return Me.m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns a single field in the view
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Uses ViewFields so the first lookup builds the list. The key is the enum
                    ' name, which matches the aliases assigned in GetFields.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields.Item(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Gets the database view name
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' The name comes from ViewNameShared, so it can be read without an instance.
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Names Account_Number, by its view alias, as the primary record field.
            ''' </summary>
            Public ReadOnly Property FnPrimaryRecordField As String Implements IClsPrimaryRecord.FnPrimaryRecordField
                Get
                    Return Fn(Fields.Account_Number)
                End Get
            End Property
#End Region

#Region "Helper Methods and Properties"

#End Region
        End Class

        ''' <summary>
        ''' Provides access to the not-yet-officially-billed account numbers of all billing charges with an item e.g. subscribers
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class BillingAccountUnofficialByNumber
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Does no setup; all schema objects are created inside GetFields and
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Returns the same two action-class names as BillingAccountList.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim props As New MetaSchemaProperties
                props.ActionClass.Add("BillingAccount")
                props.ActionClass.Add("BilledAssignmentAccount")
                Return props
            End Function

            ''' <summary>
            ''' Gets the collection of DB fields in this view.
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Private Function GetFields(
                                 ) As DBFieldCollection
                ' Builds the same set of schema objects as CreateViewSelectQueryText, so the table
                ' names recorded on the fields match the tables joined there.
                Dim schAccount As New Schema.BillingAccount
                Dim schHistory As New Schema.BilledAssignmentAccounts
                Dim schBilledAssignment As New Schema.BilledAssignment
                Dim schSite As New Schema.Site
                Dim schOrg As New Schema.OrgData
                Dim schSubscriber As New Schema.SubscriberMain
                Dim schSubAssoc As New Schema.BillingAccountSubscriberAssoc
                Dim viewHelper As New View.BillingFieldHelper

                ' Builds a new local collection and returns it without assigning m_DbFields.
                Dim dbFields As New DBFieldCollection

                '
                ' Fields from the account schema
                '
                dbFields.Add(schAccount.DBFieldItem(Schema.BillingAccount.Fields.GUID), Fields.GUID.ToString)
                ' Reuses the account schema's own field definitions and registers each one under
                ' this view's alias.
                dbFields.Add(schAccount.DBFieldItem(Schema.BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                dbFields.Add(schAccount.DBFieldItem(Schema.BillingAccount.Fields.Created_Date), Fields.Created_Date.ToString)

                '
                ' Fields from the assignment
                '
                dbFields.Add(schBilledAssignment(Schema.BilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
                ' The assignment columns come through the BilledAssignmentAccounts join, so
                ' accounts with no assignment rows show NULL here.
                dbFields.Add(schBilledAssignment(Schema.BilledAssignment.Fields.Item_Type), Fields.Item_Type.ToString)

                '
                ' Sites
                '
                dbFields.Add(schSite(Schema.Site.Fields.Site), Fields.Site_Name.ToString)

                '
                ' Organizations
                '
                dbFields.Add(schOrg(Schema.OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
                ' Organization name and path come from the org joined through the
                ' assignment-account row, not through the account's org association.
                dbFields.Add(schOrg(Schema.OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString)

                '
                ' Subscribers
                '
                dbFields.Add(schSubscriber(Schema.SubscriberMain.Fields.Last_Name), Fields.Subscriber_Last_Name.ToString)
                ' First and last name are separate columns here, unlike the single concatenated
                ' Subscriber column in BillingAccountList.
                dbFields.Add(schSubscriber(Schema.SubscriberMain.Fields.First_Name), Fields.Subscriber_First_Name.ToString)

                '
                ' Account-level summaries
                '
                dbFields.Add(viewHelper.CreateTotalStatementBalanceField(Fields.Statement_Balance.ToString))


                ' The three charge flags are reused from the account schema, each under its view
                ' alias.
                dbFields.Add(schAccount.DBFieldItem(Schema.BillingAccount.Fields.Allow_One_Time_Charges), Fields.Allow_One_Time_Charges.ToString)
                dbFields.Add(schAccount.DBFieldItem(Schema.BillingAccount.Fields.Allow_Recurring_Charges), Fields.Allow_Recurring_Charges.ToString)
                dbFields.Add(schAccount.DBFieldItem(Schema.BillingAccount.Fields.Allow_Call_Charges), Fields.Allow_Call_Charges.ToString)
                ' Account_Type is built explicitly with type Byte, as in BillingAccountList, and
                ' the WHERE clause in CreateViewSelectQueryText filters on this column.
                dbFields.Add(New DBField(schAccount.TableName, schAccount.Fn(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString, GetType(Byte)))

                ' The subscriber GUID is read from the subscriber table, so it is NULL when the
                ' subscriber association join finds nothing.
                dbFields.Add(New DBField(schSubscriber.TableName, schSubscriber.Fn(SubscriberMain.Fields.GUID), Fields.SubscriberGUID.ToString, GetType(Guid)))
                dbFields.Add(New DBField(schHistory.TableName, schSubscriber.Fn(SubscriberMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid)))
                dbFields.Add(New DBField(schHistory.TableName, schSubscriber.Fn(SubscriberMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, GetType(Guid)))

                ' The field order here is the order the collection receives them in.
                Return dbFields
            End Function

            ''' <summary>
            ''' Creates the SELECT-clause for this view.
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Recreates the schema objects that GetFields uses, so the table names in the
                    ' joins match those on the fields.
                    Dim schAccount As New Schema.BillingAccount
                    Dim schHistory As New Schema.BilledAssignmentAccounts
                    Dim schBilledAssignment As New Schema.BilledAssignment
                    Dim schSite As New Schema.Site
                    Dim schOrg As New Schema.OrgData
                    Dim schSubscriber As New Schema.SubscriberMain
                    Dim schSubAssoc As New Schema.BillingAccountSubscriberAssoc
                    Dim viewHelper As New View.BillingFieldHelper
                    Dim sb As New Text.StringBuilder(1024)

                    ' The select list is produced from ViewFields, including the Statement_Balance
                    ' field that BillingFieldHelper builds.
                    sb.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, True))
                    sb.Append(FROM)

                    '----------------------------------------------------------------------------------
                    '
                    ' Determine the date of the most current statement,
                    ' and correlate fields from that statement.
                    '
                    sb.Append(String.Format(" {0} left outer join {1} h on {2} = h.{3}", schAccount.TableName, viewHelper.SchHistory.TableName, schAccount.Fn(Schema.BillingAccount.Fields.GUID, True), viewHelper.SchHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID)))
                    ' Extends the ON clause of the history join, aliased h, so that only history
                    ' rows at an account's latest Bill_To_Date match. Accounts with no history are
                    ' kept, with NULL h columns. If two history rows share the latest date, both
                    ' match and the account appears once per row.
                    sb.Append(" and ")
                    ' A correlated subquery gives, for each candidate h row, the maximum
                    ' Bill_To_Date for that row's BillingAccountGUID. For example, with history
                    ' dated D1 < D2 < D3 for one account, only the D3 row satisfies the equality.
                    sb.Append(String.Format(" (select max({0}) from {1} where {2} = h.{2} group by {2}) = h.{0}", viewHelper.SchHistory.Fn(Schema.BilledHistory.Fields.Bill_To_Date), viewHelper.SchHistory.TableName, viewHelper.SchHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID)))
                    '----------------------------------------------------------------------------------
                    '
                    ' Correlate the accounts and assignments
                    '
                    sb.Append(SQLLeftOuterJoin(schAccount.TableName, schAccount.Fn(Schema.BillingAccount.Fields.GUID), schSubAssoc.TableName, schSubAssoc.Fn(Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID)))
                    ' The subscriber is reached through the subscriber association. Both are outer
                    ' joins, so accounts with no subscriber stay in the result.
                    sb.Append(SQLLeftOuterJoin(schSubAssoc.TableName, schSubAssoc.Fn(Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID), schSubscriber.TableName, schSubscriber.Fn(Schema.SubscriberMain.Fields.GUID)))
                    ' Adds the assignment-account rows for each account; an account yields one row
                    ' per such record.
                    sb.Append(SQLLeftOuterJoin(schAccount.TableName, schAccount.Fn(Schema.BillingAccount.Fields.GUID), schHistory.TableName, schHistory.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID)))
                    ' The assignment's item number or name and its item type come from this join.
                    sb.Append(SQLLeftOuterJoin(schHistory.TableName, schHistory.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID), schBilledAssignment.TableName, schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID)))
                    ' Site and organization are keyed on the assignment-account row's own SiteGUID
                    ' and OrganizationGUID, not on the account's association tables.
                    sb.Append(SQLLeftOuterJoin(schHistory.TableName, schHistory.Fn(Schema.BilledAssignmentAccounts.Fields.SiteGUID), schSite.TableName, schSite.Fn(Schema.Site.Fields.GUID)))
                    ' Org is joined on the assignment-account row's OrganizationGUID; an account
                    ' with no such row gets NULL org columns.
                    sb.Append(SQLLeftOuterJoin(schHistory.TableName, schHistory.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID), schOrg.TableName, schOrg.Fn(Schema.OrgData.Fields.GUID)))
                    '
                    ' --- Special condition: the filters
                    sb.Append(WHERE)
                    ' Only accounts whose Account_Type equals Byte.MinValue, which is 0, are
                    ' returned. The value is passed with type Byte so SQLExpr receives the same
                    ' type the field declares.
                    sb.Append(SQLExpr(schAccount.Fn(Schema.BillingAccount.Fields.Account_Type, True), "=", Byte.MinValue, GetType(Byte)))


                    ' The result is SELECT list + FROM + joins + WHERE, in that order.
                    Return sb.ToString
                End Get
            End Property
        End Class
    End Class
End Namespace
