' Builds the subscriber-based branch of the account consolidation. Each billing account is reached
' through its subscriber associations, and each row carries that subscriber's site and, through
' the subscriber's organization, a TCO GUID. GetFields defines the column list once and caches it
' in the inherited m_DbFields. ViewFields and ViewFieldItem both read that cache lazily, and
' CreateViewSelectQueryText uses the same fields to write the SELECT. Every row is tagged with
' Precedence 0, the lowest value among the consolidation branches, so this branch wins when
' AccountTCOResolved keeps the minimum precedence.
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
Partial Public Class View
	Public Class AccountByTCOAndSubscriber
        Inherits BaseAccountConsolidation
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Overrides"
        Public Overrides ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


#End Region

        ''' <summary>
        ''' Returns only the SELECT ... FROM ... body. The schema objects are fresh instances that
        ''' serve only to supply table names and qualified column names for the select list and the
        ''' joins.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Create the Sql statements to retrieve the data according to
                ' the specified criteria
                Dim schAccount As New BillingAccount
                Dim schSubscriberAccountAssoc As New BillingAccountSubscriberAssoc
                Dim schSubscriberMain As New SubscriberMain
                Dim schSite As New Site
                Dim schTCO As New OrgData
                Dim schOrgTCOAssoc As New OrgTCOAssoc

                Dim strSQL As New System.Text.StringBuilder

                ' Subscriber and TCOGuid are collected here and handed to CreateSelectClause
                ' together with the full field list. The same two columns are then written
                ' explicitly below, each under its view alias: the subscriber through a lookup
                ' expression and the TCO GUID from the org-TCO association.
                Dim selectFields = New DBFieldCollection
                selectFields.Add(ViewFieldItem(Fields.Subscriber))
                selectFields.Add(ViewFieldItem(Fields.TCOGuid))
                strSQL.Append(CreateSelectClause(ViewFields, databaseType, selectFields))
                strSQL.Append(",")

                Dim subscriberLookupField As DBField = ViewFieldItem(Fields.Subscriber)
                Dim tcoGuidField As DBField = ViewFieldItem(Fields.TCOGuid)

                ' CreateSubcriberLookupViewField writes the subscriber column into strSQL under
                ' the view's Subscriber alias. The commas appended before and after it keep the
                ' select list well formed.
                schSubscriberMain.CreateSubcriberLookupViewField(strSQL, subscriberLookupField.NameInView)
                strSQL.Append(",")
                strSQL.Append(schOrgTCOAssoc.Fn(OrgTCOAssoc.Fields.TCOGUID, True))
                strSQL.Append(" as ")
                strSQL.Append(tcoGuidField.NameInView)
                strSQL.Append(",")
                ' The constant 0 tags these rows. AccountTCOResolved keeps, for each account GUID,
                ' only the rows whose Precedence equals the minimum, so an account reached here
                ' beats one reached only through the precedence-2 branches.
                strSQL.Append("(0) AS Precedence")

                strSQL.Append(FROM)
                ' The trailing True is passed only on this first join. The chain starts from the
                ' subscriber table and uses inner joins to reach the association, the billing
                ' account and the subscriber's site, so a subscriber with no account link or no
                ' site yields no row.
                strSQL.Append(SQLInnerJoin(schSubscriberMain.TableName, schSubscriberMain.Fn(SubscriberMain.Fields.GUID),
                        schSubscriberAccountAssoc.TableName, schSubscriberAccountAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), True))
                strSQL.Append(SQLInnerJoin(schSubscriberAccountAssoc.TableName, schSubscriberAccountAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID),
                        schAccount.TableName, schAccount.Fn(BillingAccount.Fields.GUID)))
                strSQL.Append(SQLInnerJoin(schSubscriberMain.TableName, schSubscriberMain.Fn(SubscriberMain.Fields.SiteGUID),
                    schSite.TableName, schSite.Fn(Site.Fields.GUID)))
                ' Organization and org-TCO association are left outer joins. A subscriber with no
                ' organization or no TCO mapping still appears, with null organization columns and
                ' a null TCOGuid.
                strSQL.Append(SQLLeftOuterJoin(schSubscriberMain.TableName, schSubscriberMain.Fn(SubscriberMain.Fields.OrganizationGUID),
                    schTCO.TableName, schTCO.Fn(OrgData.Fields.GUID)))
                strSQL.Append(SQLLeftOuterJoin(schTCO.TableName, schTCO.Fn(OrgData.Fields.GUID),
                    schOrgTCOAssoc.TableName, schOrgTCOAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID)))

                Return strSQL.ToString
            End Get
        End Property

        ''' <summary>
        ''' Maps each BaseAccountConsolidation field name to its source column, keyed by the enum
        ''' name that ViewFieldItem later looks up. Subscriber is sourced from First_Name here,
        ''' although the select text replaces it with the lookup expression.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim schAccount As New BillingAccount
            Dim schSubscriberAccountAssoc As New BillingAccountSubscriberAssoc
            Dim schSubscriberMain As New SubscriberMain
            Dim schSite As New Site
            Dim schTCO As New OrgData
            Dim schOrgTCOAssoc As New OrgTCOAssoc

            MyBase.m_DbFields = New DBFieldCollection

            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            MyBase.m_DbFields.Add(schSubscriberMain(SubscriberMain.Fields.First_Name), Fields.Subscriber.ToString)
            MyBase.m_DbFields.Add(schSubscriberMain(SubscriberMain.Fields.GUID), Fields.SubscriberGUID.ToString)
            MyBase.m_DbFields.Add(schOrgTCOAssoc(OrgTCOAssoc.Fields.TCOGUID), Fields.TCOGuid.ToString)
            MyBase.m_DbFields.Add(schTCO(OrgData.Fields.Organization_Level), Fields.Organization_Level.ToString)
            MyBase.m_DbFields.Add(schTCO(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
            MyBase.m_DbFields.Add(schSite(Site.Fields.Site), Fields.Site.ToString)
            MyBase.m_DbFields.Add(schTCO(OrgData.Fields.GUID), Fields.OrgGUID.ToString)
            MyBase.m_DbFields.Add(schSite(Site.Fields.GUID), Fields.SiteGUID.ToString)
            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)
            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Mission_Funded), Fields.Mission_Funded.ToString)
            MyBase.m_DbFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.CategoryGUID), Fields.CategoryGUID.ToString)

            Return m_DbFields

        End Function

        ''' <summary>
        ''' Built lazily: the first call runs GetFields, and later calls return the same cached
        ''' collection.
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
        ''' Looks up a field by the name of the enum value, so Fields.TCOGuid becomes the key
        ''' "TCOGuid". An empty cache is filled through ViewFields first.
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
