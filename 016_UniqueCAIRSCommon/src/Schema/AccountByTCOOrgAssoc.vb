' Builds the organization branch of the account consolidation: billing accounts linked to an
' organization through the account-organization association, with that organization's TCO GUID and
' the account's site association. Subscriber, subscriber GUID and site name have no source here.
' GetFields therefore defines them as typed NULLs, and CreateViewSelectQueryText writes them as
' explicit casts so the columns stay aligned with the other union branches. The field list is
' cached in the inherited m_DbFields and read through ViewFields and ViewFieldItem. Every row
' carries Precedence 2.
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
Partial Public Class View
	Public Class AccountByTCOOrgAssoc
        Inherits BaseAccountConsolidation
        Implements IClsDatabaseView, IClsDataDefinition


        ''' <summary>
        ''' Names BillingAccount, Organization and Subscribers as the action classes, in that order.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties

            metaProperties.ActionClass.Add("BillingAccount")
            metaProperties.ActionClass.Add("Organization")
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
                Dim schAccount As New BillingAccount
                Dim schAccountOrgAssoc As New BillingAccountOrgAssoc
                Dim schOrgData As New OrgData
                Dim schSiteAssoc As New BillingAccountSiteAssoc
                Dim schTCOAssoc As New OrgTCOAssoc

                Dim strSQL As New System.Text.StringBuilder

                'Add the explicit nulls for the sub-query
                Dim mySelectList As New DBFieldCollection
                ' These lookups go through ViewFieldItem, which fills the field cache on first
                ' use, so ViewFields is already built when CreateSelectClause reads it below.
                Dim mySubscriberField As DBField = ViewFieldItem(BaseAccountConsolidation.Fields.Subscriber)
                Dim mySubscriberGUIDField As DBField = ViewFieldItem(BaseAccountConsolidation.Fields.SubscriberGUID)
                Dim mySiteField As DBField = ViewFieldItem(BaseAccountConsolidation.Fields.Site)
                mySelectList.Add(mySubscriberField)
                mySelectList.Add(mySubscriberGUIDField)
                mySelectList.Add(mySiteField)
                ' The three NULL columns are handed to CreateSelectClause in mySelectList. Each is
                ' then written explicitly by AddNullFieldWithCastToSelect, with its SQL type name
                ' and length.
                strSQL.Append(CreateSelectClause(ViewFields, databaseType, mySelectList))
                strSQL.Append(",")

                ' The nvarchar length comes from LengthOfSubscriberField here, while GetFields
                ' sizes the same column from SchemaConstants.LENGTH_OF_FIRSTNAME.
                AddNullFieldWithCastToSelect(strSQL, mySubscriberField, "nvarchar", LengthOfSubscriberField)
                strSQL.Append(",")
                ' A length of 0 is passed for the uniqueidentifier cast, a SQL type that takes no
                ' length argument.
                AddNullFieldWithCastToSelect(strSQL, mySubscriberGUIDField, "uniqueidentifier", 0)
                strSQL.Append(",")
                AddNullFieldWithCastToSelect(strSQL, mySiteField, "nvarchar", LengthOfSiteField)
                strSQL.Append(",")

                ' Precedence 2 matches the direct branch and loses to the subscriber branch's 0.
                ' For an account found both here and through a subscriber, AccountTCOResolved
                ' keeps only the subscriber-based row.
                strSQL.Append("(2) AS Precedence")

                strSQL.Append(FROM)
                ' The account-organization association starts the chain, with True passed on this
                ' first join only. Inner joins to the account and organization tables mean that
                ' only accounts with an existing organization link appear.
                strSQL.Append(SQLInnerJoin(schAccountOrgAssoc.TableName, schAccountOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.BillingAccountGUID), schAccount.TableName, schAccount.Fn(BillingAccount.Fields.GUID), True))
                strSQL.Append(SQLInnerJoin(schAccountOrgAssoc.TableName, schAccountOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID), schOrgData.TableName, schOrgData.Fn(OrgData.Fields.GUID)))
                ' The site association and org-TCO association are left outer joins, so an account
                ' with no site, or an organization with no TCO mapping, still gives a row with a
                ' null SiteGUID or TCOGuid. The TCO association is joined on the association's
                ' organization GUID, not on the organization table.
                strSQL.Append(SQLLeftOuterJoin(schAccount.TableName, schAccount.Fn(BillingAccount.Fields.GUID), schSiteAssoc.TableName, schSiteAssoc.Fn(BillingAccountSiteAssoc.Fields.BillingAccountGUID)))
                strSQL.Append(SQLLeftOuterJoin(schAccountOrgAssoc.TableName, schAccountOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID), schTCOAssoc.TableName, schTCOAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID)))

                Return strSQL.ToString

            End Get
        End Property

        ''' <summary>
        ''' Defines the columns under the shared field names. Subscriber, SubscriberGUID and Site
        ''' are NULL expressions with an empty table name, and the two string ones are sized by
        ''' SchemaConstants. SiteGUID still comes from the site association.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim schAccount As New BillingAccount
            Dim schAccountOrgAssoc As New BillingAccountOrgAssoc
            Dim schOrgData As New OrgData
            Dim schOrgTCOAssoc As New OrgTCOAssoc
            Dim schSiteAssoc As New BillingAccountSiteAssoc

            MyBase.m_DbFields = New DBFieldCollection

            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            MyBase.m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS NVARCHAR(" & SchemaConstants.LENGTH_OF_FIRSTNAME & "))", Fields.Subscriber.ToString, GetType(String)))
            MyBase.m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS UNIQUEIDENTIFIER)", Fields.SubscriberGUID.ToString, GetType(Guid)))
            MyBase.m_DbFields.Add(schOrgTCOAssoc(OrgTCOAssoc.Fields.TCOGUID), Fields.TCOGuid.ToString)
            MyBase.m_DbFields.Add(schOrgData(OrgData.Fields.Organization_Level), Fields.Organization_Level.ToString)
            MyBase.m_DbFields.Add(schOrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
            MyBase.m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS NVARCHAR(" & SchemaConstants.LENGTH_OF_SITE & "))", Fields.Site.ToString, GetType(String)))
            MyBase.m_DbFields.Add(schOrgData(OrgData.Fields.GUID), Fields.OrgGUID.ToString)

            MyBase.m_DbFields.Add(schSiteAssoc(BillingAccountSiteAssoc.Fields.SiteGUID), Fields.SiteGUID.ToString)
            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)
            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Mission_Funded), Fields.Mission_Funded.ToString)
            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.CategoryGUID), Fields.CategoryGUID.ToString)

            Return m_DbFields

        End Function

        ''' <summary>
        ''' Built lazily: the first call runs GetFields, and later calls reuse the cached
        ''' m_DbFields.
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
        ''' Looks up a field by its enum name, building the cache through ViewFields when it is
        ''' still empty.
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
