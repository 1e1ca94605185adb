' Defines database views that feed dropdown lists around billed assignments and billing accounts.
' Each class supplies a view name, a field list and the SELECT text that creates the view. In
' every class GetFields builds the field list, and ViewFields builds it once and caches it in
' m_DbFields. CreateViewSelectQueryText reads ViewFields, so the select clause and the field
' metadata always come from the same collection. The two general-drop classes give the same column
' names in the same order, taken from BilledAssnGeneralDrop.Fields, and they differ in the
' Account_Type value they keep and the tables they join. The GUIDRelationship functions let other
' schema code point a GUID column at one of these views and choose which column it displays.
Imports System.Data.SqlClient
Imports System.Text
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField

Namespace Schema
Partial Public Class View
    Partial Public Class BilledAssnBillingAccountDrop
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Delegates to ViewNameShared, so every instance reports the same name and the
                ' instance property and the shared value cannot drift apart.
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Builds the relationship on a fresh view instance, keyed by the GUID column and showing
        ''' Account_Number as the display column; limitDropdownResults is passed through unchanged.
        ''' For example, GUIDRelationship(False, "Account") yields a GUID-keyed relationship that
        ''' shows Account_Number, does not limit results, and carries "Account" as its translated
        ''' name.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal limitDropdownResults As Boolean = True, Optional ByVal customTranslatedFieldName As String = Nothing) As SchemaRelationship
            Dim viewObj As New BilledAssnBillingAccountDrop
            Dim relationship As New SchemaRelationship(viewObj, Fields.GUID.ToString, limitDropdownResults, Fields.Account_Number.ToString)
            ' The translated name is only overwritten when the caller supplied one; with the
            ' default Nothing the relationship keeps whatever the SchemaRelationship constructor
            ' set.
            If Not customTranslatedFieldName = Nothing Then
                relationship.CustomTranslatedFieldName = customTranslatedFieldName
            End If
            Return relationship
        End Function
    End Class

    Partial Public Class BilledAssnOrganizationDrop
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on every call with three action class names added in
        ''' a fixed order (BillingAccount, BilledAssignmentAccount, Organization). Nothing is
        ''' cached, so changes a caller makes to the result do not reach other callers.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties
            With props
                .ActionClass.Add("BillingAccount")
                .ActionClass.Add("BilledAssignmentAccount")
                .ActionClass.Add("Organization")
            End With
            Return props
        End Function

        ''' <summary>
        ''' The select clause comes from ViewFields, so adding a field in GetFields changes the
        ''' metadata and the query together. The FROM part is an inner join of OrgData.GUID to
        ''' BilledAssignmentAccounts.OrganizationGUID, so each row pairs a billed assignment account
        ''' with its organization, and accounts with no matching organization produce no row.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim orgObj As New OrgData
                Dim bilAssnatObj As New BilledAssignmentAccounts
                Dim sqlQuery As New StringBuilder(1500)
                sqlQuery.Append(CreateSelectClause(ViewFields, databaseType))
                sqlQuery.Append(FROM)
                sqlQuery.Append(SQLInnerJoin(orgObj.TableName, orgObj.Fn(OrgData.Fields.GUID), bilAssnatObj.TableName, bilAssnatObj.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), True))
                Return sqlQuery.ToString
            End Get
        End Property

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' Return the view.field string for the passed enumeration member.
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                ' Returns only the enum member's name; for example, Fields.Organization gives
                ' "Organization". That is the same alias GetFields gives the column, so the result
                ' names the column as it appears in this view.
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Aliases each source column to a member name of this class's Fields enum, which is what
        ''' lets ViewFieldItem find it by enum. It also stores the new collection in m_DbFields
        ''' before returning it.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim orgObj As New OrgData
            Dim bilAssnatObj As New BilledAssignmentAccounts
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(orgObj.TableName, orgObj.Fn(OrgData.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(orgObj.TableName, orgObj.Fn(OrgData.Fields.Organization_Name), Fields.Organization.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(bilAssnatObj.TableName, bilAssnatObj.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), Fields.BilledAssignmentGUID.ToString, GetType(Guid)))

            Return m_DbFields
        End Function

        ''' <summary>
        '''  MEMBER OF INTERFACE IClsDataDefinition.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The first access runs GetFields and later accesses return the same collection
                ' object, so a change made to a returned field is seen by every later caller on
                ' this instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Get a pointer to the database field associated with the passed enumeration.
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledAssnOrganizationDrop.Fields) As Utilities.DBField
            Get
                ' Makes sure the cache is filled, then looks the field up by the enum member's
                ' name, which matches the alias given in GetFields. A member with no field added
                ' there has no entry to find.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as the billing-account drop, but keyed on the organization GUID and
        ''' displaying the Organization column.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal limitDropdownResults As Boolean = True, Optional ByVal customTranslatedFieldName As String = Nothing) As SchemaRelationship
            Dim viewObj As New BilledAssnOrganizationDrop
            Dim relationship As New SchemaRelationship(viewObj, Fields.GUID.ToString, limitDropdownResults, Fields.Organization.ToString)
            If Not customTranslatedFieldName = Nothing Then
                relationship.CustomTranslatedFieldName = customTranslatedFieldName
            End If
            Return relationship
        End Function
        ''' <summary>
        ''' Member names double as column aliases in the view and as lookup keys, so renaming a
        ''' member renames the view column as well.
        ''' </summary>
        Public Enum Fields
            GUID
            Organization
            BilledAssignmentGUID
        End Enum
    End Class

    Partial Public Class BilledAssnSubscriberDrop
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Same shape as the organization drop's properties, with Subscribers in place of
        ''' Organization as the third action class.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties
            With props
                .ActionClass.Add("BillingAccount")
                .ActionClass.Add("BilledAssignmentAccount")
                .ActionClass.Add("Subscribers")
            End With
            Return props
        End Function

        ''' <summary>
        ''' The source side is ComponentSubscriberView, a view, so its ViewName is used where the
        ''' organization drop uses a TableName. Its GUID is inner joined to
        ''' BilledAssignmentAccounts.SubscriberGUID, giving one row per billed assignment account
        ''' that has a matching subscriber.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim subsObj As New ComponentSubscriberView
                Dim bilAssnatObj As New BilledAssignmentAccounts
                Dim sqlQuery As New StringBuilder(1500)
                sqlQuery.Append(CreateSelectClause(ViewFields, databaseType))
                sqlQuery.Append(FROM)
                sqlQuery.Append(SQLInnerJoin(subsObj.ViewName, subsObj.Fn(ComponentSubscriberView.Fields.GUID), bilAssnatObj.TableName, bilAssnatObj.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID), True))
                Return sqlQuery.ToString
            End Get
        End Property

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' Return the view.field string for the passed enumeration member.
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                ' Returns the bare member name, e.g. Fields.Full_Name gives "Full_Name", which
                ' matches the alias set in GetFields.
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Takes GUID and Full_Name from ComponentSubscriberView and the billed assignment GUID
        ''' from BilledAssignmentAccounts, each aliased to this class's Fields names.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim subsObj As New ComponentSubscriberView
            Dim bilAssnatObj As New BilledAssignmentAccounts
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(subsObj.ViewName, subsObj.Fn(ComponentSubscriberView.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(subsObj.ViewName, subsObj.Fn(ComponentSubscriberView.Fields.Full_Name), Fields.Full_Name.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(bilAssnatObj.TableName, bilAssnatObj.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), Fields.BilledAssignmentGUID.ToString, GetType(Guid)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Builds the collection once and reuses it, as in the organization drop.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Get a pointer to the database field associated with the passed enumeration.
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledAssnSubscriberDrop.Fields) As Utilities.DBField
            Get
                ' Looks the field up by enum name; the key matches only because GetFields uses the
                ' same names as aliases.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Keyed on the subscriber GUID, with Full_Name shown as the dropdown text.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal limitDropdownResults As Boolean = True, Optional ByVal customTranslatedFieldName As String = Nothing) As SchemaRelationship
            Dim viewObj As New BilledAssnSubscriberDrop
            Dim relationship As New SchemaRelationship(viewObj, Fields.GUID.ToString, limitDropdownResults, Fields.Full_Name.ToString)
            If Not customTranslatedFieldName = Nothing Then
                relationship.CustomTranslatedFieldName = customTranslatedFieldName
            End If
            Return relationship
        End Function
        ''' <summary>
        ''' Member names are the view's column aliases and the ViewFieldItem lookup keys.
        ''' </summary>
        Public Enum Fields
            GUID
            Full_Name
            BilledAssignmentGUID
        End Enum
    End Class

    Partial Public Class BilledAssnGeneralDropOfficial
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews

        ''' <summary>
        ''' Only one action class is listed here, unlike the other drops.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties
            With props
                .ActionClass.Add("BillingAccount")
            End With
            Return props
        End Function

        ''' <summary>
        ''' Starts from BillingAccount and left outer joins, in order, the site association, the
        ''' full organization association view, and OrgData through that view. An account with no
        ''' site or organization still yields a row, with those columns null. The WHERE clause then
        ''' keeps only rows whose Account_Type equals 1.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim billSiteObj As New BillingAccountSiteAssoc
                Dim fullObj As New BillingAccountFullOrgAssoc
                Dim accObj As New BillingAccount
                Dim orgObj As New OrgData
                Dim sqlQuery As New StringBuilder(1500)
                sqlQuery.Append(CreateSelectClause(ViewFields, databaseType))
                sqlQuery.Append(FROM)
                ' The join helper is given sqlQuery itself and its output is never appended
                ' separately, so each join is written straight into the builder. That is why the
                ' joins must be added after FROM and before WHERE.
                Dim joinObj As New DAOSqlJoin(sqlQuery)
                joinObj.AddLeftOuterJoin(accObj.TableName, accObj.Fn(BillingAccount.Fields.GUID), billSiteObj.TableName, billSiteObj.Fn(BillingAccountSiteAssoc.Fields.BillingAccountGUID), True)
                joinObj.AddLeftOuterJoin(accObj.TableName, accObj.Fn(BillingAccount.Fields.GUID), fullObj.ViewName, fullObj.Fn(BillingAccountFullOrgAssoc.Fields.BillingAccountGUID), False)
                ' Chains from the association view's OrganizationGUID to OrgData, so the
                ' organization name reaches an account only through that view and not from any
                ' column on BillingAccount.
                joinObj.AddLeftOuterJoin(fullObj.ViewName, fullObj.Fn(BillingAccountFullOrgAssoc.Fields.OrganizationGUID), orgObj.TableName, orgObj.Fn(OrgData.Fields.GUID), False)
                sqlQuery.Append(WHERE)
                ' Compares Account_Type with 1 as a Byte. The unofficial view compares it with 0,
                ' so each account type value feeds one of the two views.
                sqlQuery.Append(ADOMod.SQLExpr(accObj.Fn(BillingAccount.Fields.Account_Type, True), "=", 1, GetType(Byte)))
                Return sqlQuery.ToString
            End Get
        End Property

        ''' <summary>
        ''' Produces 21 columns in the same order, and under the same BilledAssnGeneralDrop.Fields
        ''' names, as the unofficial view's GetFields. If a column is added or moved here, the same
        ''' change is needed there for the two views to stay aligned.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim billSiteObj As New BillingAccountSiteAssoc
            Dim fullObj As New BillingAccountFullOrgAssoc
            Dim accObj As New BillingAccount
            Dim orgObj As New OrgData
            ' Sets the table name on these two association-view fields to the view's name, so any
            ' select text built from them is qualified with the same name the joins above use for
            ' the association view.
            fullObj.ViewFieldItem(BillingAccountFullOrgAssoc.Fields.BillingAccountGUID).TableName = fullObj.ViewName
            fullObj.ViewFieldItem(BillingAccountFullOrgAssoc.Fields.OrganizationGUID).TableName = fullObj.ViewName
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.GUID), BilledAssnGeneralDrop.Fields.BillingAccountGUID.ToString)
            m_DbFields.Add(billSiteObj.DBFieldItem(BillingAccountSiteAssoc.Fields.SiteGUID), BilledAssnGeneralDrop.Fields.SiteGUID.ToString)
            m_DbFields.Add(fullObj.ViewFieldItem(BillingAccountFullOrgAssoc.Fields.OrganizationGUID), BilledAssnGeneralDrop.Fields.OrganizationGUID.ToString)
            ' There is no subscriber in this view, so a typed NULL expression with an empty table
            ' name fills the SubscriberGUID column. This keeps the column present, with the same
            ' name and a GUID type, as in the unofficial view.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "CAST(NULL AS UNIQUEIDENTIFIER)", BilledAssnGeneralDrop.Fields.SubscriberGUID.ToString, GetType(Guid)))
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Account_Number), BilledAssnGeneralDrop.Fields.Account_Number.ToString)
            ' A typed NULL placeholder likewise keeps Subscriber_Name in the column list, where
            ' the unofficial view computes a real name.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "CAST(NULL AS NTEXT)", BilledAssnGeneralDrop.Fields.Subscriber_Name.ToString, GetType(String)))
            m_DbFields.Add(orgObj.DBFieldItem(OrgData.Fields.Organization_Name), BilledAssnGeneralDrop.Fields.Organization.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Allow_Call_Charges), BilledAssnGeneralDrop.Fields.Allow_Call_Charges.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Allow_One_Time_Charges), BilledAssnGeneralDrop.Fields.Allow_One_Time_Charges.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Allow_Recurring_Charges), BilledAssnGeneralDrop.Fields.Allow_Recurring_Charges.ToString)
            ' Account_Type is exposed under the name Official, so it carries the raw value the
            ' WHERE clause filtered on (1 here).
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Account_Type), BilledAssnGeneralDrop.Fields.Official.ToString)
            ' The ten Acct_Misc columns are passed through from BillingAccount unchanged, each
            ' under its own name.
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_01), BilledAssnGeneralDrop.Fields.Acct_Misc_01.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_02), BilledAssnGeneralDrop.Fields.Acct_Misc_02.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_03), BilledAssnGeneralDrop.Fields.Acct_Misc_03.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_04), BilledAssnGeneralDrop.Fields.Acct_Misc_04.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_05), BilledAssnGeneralDrop.Fields.Acct_Misc_05.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_06), BilledAssnGeneralDrop.Fields.Acct_Misc_06.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_07), BilledAssnGeneralDrop.Fields.Acct_Misc_07.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_08), BilledAssnGeneralDrop.Fields.Acct_Misc_08.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_09), BilledAssnGeneralDrop.Fields.Acct_Misc_09.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_10), BilledAssnGeneralDrop.Fields.Acct_Misc_10.ToString)
            Return m_DbFields
        End Function

        ''' <summary>
        '''  MEMBER OF INTERFACE IClsDataDefinition.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Returns new instances of the two views listed here, so a caller gets a fresh list each
        ''' time. BillingAccountFullOrgAssoc is the view joined in the query above.
        ''' </summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim list As New List(Of IClsDatabaseView)
            list.Add(New View.ComponentSubscriberView)
            list.Add(New BillingAccountFullOrgAssoc)
            Return list
        End Function
    End Class

    Partial Public Class BilledAssnGeneralDropUnofficial
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Lists two action classes; the official view lists only BillingAccount.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties
            With props
                .ActionClass.Add("BillingAccount")
                .ActionClass.Add("BilledAssignmentAccount")
            End With
            Return props
        End Function

        ''' <summary>
        ''' The select clause is written by hand instead of with CreateSelectClause because
        ''' Subscriber_Name has no source column and has to be replaced with a computed expression.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim subsObj As New SubscriberMain
                Dim bilObj As New BillingAccountSubscriberAssoc
                Dim accObj As New BillingAccount
                Dim orgObj As New OrgData
                Dim sqlQuery As New StringBuilder(1500)

                'Create select statement.
                sqlQuery.Append("SELECT ")
                Dim addComma As Boolean
                ' Walks ViewFields in collection order, so the SELECT columns come out in the
                ' order GetFields added them.
                For Each field As Utilities.DBField In ViewFields()
                    If addComma Then sqlQuery.Append(",")
                    ' The placeholder field is matched by its view name and replaced with
                    ' First_Name + ' ' + Last_Name from SubscriberMain, aliased as
                    ' Subscriber_Name. For example, "Ann" and "Lee" become "Ann Lee". If either
                    ' part is null, the SQL string concatenation normally gives null.
                    If field.NameInView = Fields.Subscriber_Name.ToString Then
                        sqlQuery.Append(String.Concat(subsObj.Fn(SubscriberMain.Fields.First_Name, True), " + ' ' + ", subsObj.Fn(SubscriberMain.Fields.Last_Name, True), [AS], Fields.Subscriber_Name.ToString))
                    Else
                        sqlQuery.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    End If
                    ' The flag is set after the first field, so a comma goes before every field
                    ' except the first. Fields A, B and C give "SELECT A,B,C".
                    addComma = True
                Next

                'Create from and join statement.
                sqlQuery.Append(FROM)
                ' The inner join pairs SubscriberMain rows with their billing-account associations
                ' by subscriber GUID.
                sqlQuery.Append(SQLInnerJoin(subsObj.TableName, subsObj.Fn(SubscriberMain.Fields.GUID), bilObj.TableName, bilObj.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), True))
                ' A right outer join onto BillingAccount keeps account rows that have no
                ' subscriber association; their subscriber columns come back null.
                sqlQuery.Append(ADOMod.SQLRightOuterJoin(bilObj.TableName, bilObj.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), accObj.TableName, accObj.Fn(BillingAccount.Fields.GUID)))
                ' A left outer join brings in the organization name through the subscriber's
                ' OrganizationGUID, so a subscriber with no organization still yields a row, with
                ' a null Organization.
                sqlQuery.Append(SQLLeftOuterJoin(subsObj.TableName, subsObj.Fn(SubscriberMain.Fields.OrganizationGUID), orgObj.TableName, orgObj.Fn(OrgData.Fields.GUID)))

                'Create where clause.
                sqlQuery.Append(WHERE)
                ' Keeps only rows whose Account_Type equals 0, the value that complements the
                ' official view's 1.
                sqlQuery.Append(ADOMod.SQLExpr(accObj.Fn(BillingAccount.Fields.Account_Type, True), "=", 0, GetType(Byte)))
                Return sqlQuery.ToString
            End Get
        End Property

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' Return the view.field string for the passed enumeration member.
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                ' Returns the bare member name; the only member is Subscriber_Name.
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Mirrors the official view's column order and names. Here the site, organization and
        ''' subscriber values come from SubscriberMain and the association table instead of from
        ''' account-level tables.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim subsObj As New SubscriberMain
            Dim bilObj As New BillingAccountSubscriberAssoc
            Dim accObj As New BillingAccount
            Dim orgObj As New OrgData
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.GUID), BilledAssnGeneralDrop.Fields.BillingAccountGUID.ToString)
            m_DbFields.Add(subsObj.DBFieldItem(SubscriberMain.Fields.SiteGUID), BilledAssnGeneralDrop.Fields.SiteGUID.ToString)
            m_DbFields.Add(subsObj.DBFieldItem(SubscriberMain.Fields.OrganizationGUID), BilledAssnGeneralDrop.Fields.OrganizationGUID.ToString)
            ' Takes SubscriberGUID from the association table rather than SubscriberMain, so on
            ' right-joined rows with no association this column is null.
            m_DbFields.Add(bilObj.DBFieldItem(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), BilledAssnGeneralDrop.Fields.SubscriberGUID.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Account_Number), BilledAssnGeneralDrop.Fields.Account_Number.ToString)
            ' This field has neither table nor column. CreateViewSelectQueryText recognises it by
            ' its view name and writes the name expression itself, so the generic field builder is
            ' never asked to render it.
            m_DbFields.Add(New Utilities.DBField(String.Empty, String.Empty, Fields.Subscriber_Name.ToString, GetType(String)))
            m_DbFields.Add(orgObj.DBFieldItem(OrgData.Fields.Organization_Name), BilledAssnGeneralDrop.Fields.Organization.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Allow_Call_Charges), BilledAssnGeneralDrop.Fields.Allow_Call_Charges.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Allow_One_Time_Charges), BilledAssnGeneralDrop.Fields.Allow_One_Time_Charges.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Allow_Recurring_Charges), BilledAssnGeneralDrop.Fields.Allow_Recurring_Charges.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Account_Type), BilledAssnGeneralDrop.Fields.Official.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_01), BilledAssnGeneralDrop.Fields.Acct_Misc_01.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_02), BilledAssnGeneralDrop.Fields.Acct_Misc_02.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_03), BilledAssnGeneralDrop.Fields.Acct_Misc_03.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_04), BilledAssnGeneralDrop.Fields.Acct_Misc_04.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_05), BilledAssnGeneralDrop.Fields.Acct_Misc_05.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_06), BilledAssnGeneralDrop.Fields.Acct_Misc_06.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_07), BilledAssnGeneralDrop.Fields.Acct_Misc_07.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_08), BilledAssnGeneralDrop.Fields.Acct_Misc_08.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_09), BilledAssnGeneralDrop.Fields.Acct_Misc_09.ToString)
            m_DbFields.Add(accObj.DBFieldItem(BillingAccount.Fields.Acct_Misc_10), BilledAssnGeneralDrop.Fields.Acct_Misc_10.ToString)
            Return m_DbFields
        End Function

        ''' <summary>
        ''' MEMBER OF INTERFACE IClsDataDefinition.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Builds the collection once and caches it. CreateViewSelectQueryText iterates it
                ' directly, so whatever is added in GetFields appears in the SELECT.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only the computed column gets a member here; every other column is named with
        ''' BilledAssnGeneralDrop.Fields.
        ''' </summary>
        Public Enum Fields
            Subscriber_Name
        End Enum
    End Class

End Class
End Namespace
