' Builds the direct-association branch of the account consolidation: billing accounts linked
' straight to a TCO through the TCO direct account association, with optional site and
' organization details. Subscriber columns have no source here, so GetFields supplies typed NULL
' expressions for them. This keeps the column list shaped like the other branches that are
' combined by union. A ViewSchema object supplies every table and column reference, and each row
' is tagged with Precedence 2.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
Partial Public Class View
	Partial Public Class AccountByTCODirectAssoc
        Inherits BaseAccountConsolidation
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Names BillingAccount and Subscribers as the action classes, in that order, on a new
        ''' properties object for each call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties

            metaProperties.ActionClass.Add("BillingAccount")
            metaProperties.ActionClass.Add("Subscribers")

            Return metaProperties
    End Function

#Region "Overrides"
    Public Overrides ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
            Return ViewNameShared
        End Get
    End Property


#End Region



        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Create the Sql statements to retrieve the data according to
                ' the specified criteria
                Dim viewSchema As New ViewSchema
                Dim strSQL As New System.Text.StringBuilder

                ' No field list is passed to exclude anything, so every ViewFields column is
                ' written by CreateSelectClause, including the NULL subscriber expressions. It is
                ' followed by the constant Precedence 2, which loses to the subscriber branch's 0
                ' when AccountTCOResolved picks the minimum for each account.
                strSQL.Append(CreateSelectClause(ViewFields, databaseType))

                strSQL.Append(",")
                strSQL.Append("(2) AS Precedence")

                ' The join builder wraps the same StringBuilder, so its joins land after the FROM
                ' keyword appended next. The FROM must be appended before the join calls, or the
                ' joins would be written ahead of it.
                Dim joinBuilder = New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(strSQL)

                strSQL.Append(FROM)
                ' Only the TCO direct association is an inner join, so an account appears here
                ' only if it has a direct TCO link. The site and organization chains are left
                ' outer joins, so a missing link gives null Site, SiteGUID, organization and
                ' OrgGUID columns instead of dropping the account.
                joinBuilder.AddInnerJoin(viewSchema.Account.TableName, viewSchema.Account.Fn(BillingAccount.Fields.GUID), viewSchema.TCOAssoc.TableName, viewSchema.TCOAssoc.Fn(TCODirectAccountAssoc.Fields.AccountGUID), True)
                joinBuilder.AddLeftOuterJoin(viewSchema.Account.TableName, viewSchema.Account.Fn(BillingAccount.Fields.GUID), viewSchema.SiteAssoc.TableName, viewSchema.SiteAssoc.Fn(BillingAccountSiteAssoc.Fields.BillingAccountGUID))
                joinBuilder.AddLeftOuterJoin(viewSchema.SiteAssoc.TableName, viewSchema.SiteAssoc.Fn(BillingAccountSiteAssoc.Fields.SiteGUID), viewSchema.Site.TableName, viewSchema.Site.Fn(Site.Fields.GUID))
                joinBuilder.AddLeftOuterJoin(viewSchema.Account.TableName, viewSchema.Account.Fn(BillingAccount.Fields.GUID), viewSchema.OrgAssoc.TableName, viewSchema.OrgAssoc.Fn(BillingAccountOrgAssoc.Fields.BillingAccountGUID))
                joinBuilder.AddLeftOuterJoin(viewSchema.OrgAssoc.TableName, viewSchema.OrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID), viewSchema.Org.TableName, viewSchema.Org.Fn(OrgData.Fields.GUID))

                Return strSQL.ToString

            End Get
        End Property

        ''' <summary>
        ''' Defines this branch's columns under the shared BaseAccountConsolidation field names.
        ''' TCOGuid comes from the direct association, and SiteGUID comes from the site association
        ''' rather than the Site table.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim viewSchema As New ViewSchema

            MyBase.m_DbFields = New DBFieldCollection


            MyBase.m_DbFields.Add(viewSchema.Account.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
            MyBase.m_DbFields.Add(viewSchema.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            ' Subscriber directly associated AccountById is not applicable in this view
            MyBase.m_DbFields.Add(New DBField(String.Empty, EmptyStringSQLExpression(255), Fields.Subscriber.ToString, GetType(String)))
            ' Both subscriber columns are DBFields with an empty table name and a typed NULL
            ' expression, so they read no table column. For example, this one yields CAST(NULL AS
            ' UNIQUEIDENTIFIER), which keeps a GUID type for the column the other branches fill
            ' with subscriber GUIDs.
            MyBase.m_DbFields.Add(New DBField(String.Empty, EmptyGuidSQLExpression(), Fields.SubscriberGUID.ToString, GetType(Guid)))
            MyBase.m_DbFields.Add(viewSchema.TCOAssoc(TCODirectAccountAssoc.Fields.TCOGUID), Fields.TCOGuid.ToString)
            MyBase.m_DbFields.Add(viewSchema.Org(OrgData.Fields.Organization_Level), Fields.Organization_Level.ToString)
            MyBase.m_DbFields.Add(viewSchema.Org(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
            MyBase.m_DbFields.Add(viewSchema.Site(Site.Fields.Site), Fields.Site.ToString)
            MyBase.m_DbFields.Add(viewSchema.Org(OrgData.Fields.GUID), Fields.OrgGUID.ToString)

            MyBase.m_DbFields.Add(viewSchema.SiteAssoc(BillingAccountSiteAssoc.Fields.SiteGUID), Fields.SiteGUID.ToString)
            MyBase.m_DbFields.Add(viewSchema.Account.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)
            MyBase.m_DbFields.Add(viewSchema.Account.DBFieldItem(BillingAccount.Fields.Mission_Funded), Fields.Mission_Funded.ToString)
            MyBase.m_DbFields.Add(viewSchema.Account.DBFieldItem(BillingAccount.Fields.CategoryGUID), Fields.CategoryGUID.ToString)

            Return Me.m_DbFields
        End Function

        ''' <summary>
        ''' Produces the SQL for a NULL typed as a GUID, used where a GUID column has no source in
        ''' this branch.
        ''' </summary>
        Private Function EmptyGuidSQLExpression() As String
            Return "CAST(NULL AS UNIQUEIDENTIFIER)"
        End Function


        ''' <summary>
        ''' Builds a NULL cast to a string of the given length. With the 255 used in GetFields, the
        ''' text is CAST(NULL AS NVARCHAR(255)).
        ''' </summary>
        Private Function EmptyStringSQLExpression(ByVal length As Integer) As String
            Return "CAST(NULL AS NVARCHAR(" & length & "))"
        End Function

        ''' <summary>
        ''' Built lazily: the first call runs GetFields, which stores its result in the inherited
        ''' m_DbFields, and later calls return that cached collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If Me.m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks up a field by the enum value's name, such as "Subscriber", filling the cache
        ''' through ViewFields first if it is empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.BaseAccountConsolidation.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

    End Class
End Class
End Namespace
