' Defines a database view that lists customer codes with their sites, billed accounts,
' organizations and billing dates, keeping only assignment rows whose billing period covers the
' current time. GetFields maps columns of the joined query tables onto the names in the Fields
' enum, and ViewFields caches that collection so the select clause and field lookups share one
' instance. CreateViewSelectQueryText takes its select clause from ViewFields, then appends a FROM
' chain of left outer joins rooted at the customer code table and a WHERE on the billing dates. Fn
' turns an enum member into a column name, optionally prefixed with the view name.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
    Partial Public Class View


        Partial Public Class CustomerCodeActiveAccounts
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Declares the action classes this view belongs to.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                ' A new properties object is built on each call, so callers do not share one
                ' instance.
                Dim properties As MetaSchemaProperties = New MetaSchemaProperties
                properties.ActionClass.Add("BillingAccount")
                properties.ActionClass.Add("BillingCustomerCode")
                Return properties
            End Function

#Region "Fields & Properties"

            ''' <summary>
            ''' Each column is registered under Fn(member), which is the bare enum member name, and
            ''' ViewFieldItem later finds it by that same name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim query As New QuerySchema
                Dim list As New DBFieldCollection

                list.Add(query.CustomerCode(BillingCustomerCode.Fields.GUID), Fn(Fields.GUID))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Customer_Code), Fn(Fields.Customer_Code))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Customer_Name), Fn(Fields.Customer_Name))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Primary_Contact_Number), Fn(Fields.Primary_Contact_Number))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Email_Address), Fn(Fields.Email_Address))
                ' Site comes from the Site table, while SiteGUID comes from the association row
                ' that Site is joined on, so both describe the same site within a row.
                list.Add(query.Site(Site.Fields.Site), Fn(Fields.Site))
                list.AddWithoutRelationship(query.AssocSite(CustomerCodeSiteAssoc.Fields.SiteGUID), Fn(Fields.SiteGUID))
                list.Add(query.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.Account_Number))
                ' The organization columns are reached through the assignment's OrganizationGUID,
                ' so they describe the billed assignment and not the customer code itself.
                list.Add(query.OrgPath(OrgData.Fields.Organization_Name), Fn(Fields.Organization_Name))
                list.Add(query.OrgPath(OrgData.Fields.Organization_Path), Fn(Fields.Organization_Path))
                list.Add(query.BilledAssignmentAccount(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fn(Fields.Billing_Start_Date))
                list.Add(query.BilledAssignmentAccount(BilledAssignmentAccounts.Fields.Billing_End_Date), Fn(Fields.Billing_End_Date))
                Return list
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sql As New System.Text.StringBuilder(1024)
                    ' The select clause comes from ViewFields and is the only part using
                    ' databaseType.
                    sql.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

                    Dim query As New QuerySchema

                    ' The builder appends to sql, which is the text returned below. Although every
                    ' join is outer, a customer code with no billed assignment has a null start
                    ' date, and NULL <= now is not true, so the WHERE drops it. Site and
                    ' assignment both branch off the customer code, so a code with 2 sites and 3
                    ' active accounts yields 6 rows.
                    Dim sb As New QueryStringBuilder(sql)
                    ' Active means Billing_Start_Date <= now and either Billing_End_Date >= now or
                    ' Billing_End_Date is null, with both bounds inclusive. A null end date means
                    ' open-ended. The parentheses are needed because AND binds tighter than OR,
                    ' and without them a null end date would pass even when the start is in the
                    ' future.
                    sb.From(query.CustomerCode).
                    LeftOuterJoin(query.Assoc, query.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True), query.Assoc.Fn(BilledAssignmentCustomerCodeAssoc.Fields.CustomerCodeGUID, True)).
                    LeftOuterJoin(query.BilledAssignmentAccount, query.Assoc.Fn(BilledAssignmentCustomerCodeAssoc.Fields.BilledAssignmentGUID, True), query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, True)).
                    LeftOuterJoin(query.Account, query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, True), query.Account.Fn(BillingAccount.Fields.GUID, True)).
                    LeftOuterJoin(query.AssocSite, query.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True), query.AssocSite.Fn(CustomerCodeSiteAssoc.Fields.CustomerCodeGUID, True)).
                    LeftOuterJoin(query.Site, query.AssocSite.Fn(CustomerCodeSiteAssoc.Fields.SiteGUID, True), query.Site.Fn(Site.Fields.GUID, True)).
                    LeftOuterJoin(query.OrgPath, query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID, True), query.OrgPath.Fn(OrgData.Fields.GUID, True)).
                    Where(query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date), "<=", DAOSqlFunction.ReturnGetDateForNow).
                    [And]().Append("(").
                    Expr(query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date), ">=", DAOSqlFunction.ReturnGetDateForNow).
                    [Or]().NullExpr(query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date), "Is").
                    Append(")")

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Fn(Fields.Site, True) gives "CustomerCodeActiveAccounts.Site", since the enum member
            ''' name is the column name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "CustomerCodeActiveAccounts." & whichField.ToString
                    Else
                        ' This unqualified form is the alias that GetFields gives each column.
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Built on first use and cached in m_DbFields.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The first call runs GetFields, and later calls return that same collection,
                    ' so any change a caller makes to it is seen by every later caller.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks a field up by its enum name, filling the cache first if needed.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    ' The lookup works only because each enum member was added in GetFields under
                    ' its own ToString name. A member without an entry there has nothing to match.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

#Region "Field & Table Name Members"

            ''' <summary>
            ''' Both interface members return the shared name, so the instance and shared names
            ''' cannot differ.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return Me.ViewNameShared
                End Get
            End Property

#End Region


#End Region

            ''' <summary>
            ''' The member names are the view's column names through Fn. Renaming a member renames
            ''' its column, and a new member needs its own entry in GetFields.
            ''' </summary>
            Public Enum Fields
                GUID
                Customer_Code
                Customer_Name
                Primary_Contact_Number
                Email_Address
                Site
                SiteGUID
                Account_Number
                Organization_Name
                Organization_Path
                Billing_Start_Date
                Billing_End_Date
            End Enum
        End Class

    End Class
End Namespace
