' Defines the CustomerCodeAccountHistory database view. It lists each billing customer code with
' the accounts reached through its billed assignments, the billing start and end dates of those
' assignments, the organization tied to each assignment account, and the customer code's sites.
' GetFields builds the column list once and ViewFields caches it. CreateViewSelectQueryText turns
' that list into the SELECT clause and then appends the FROM and join chain, so the joined tables
' must supply every column GetFields names. Fn maps the Fields enum to the column names used on
' both sides.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class View

        Partial Public Class CustomerCodeAccountHistory
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Names the billing account and billing customer code action classes as metadata for
            ''' this view; a new properties object is built on each call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As MetaSchemaProperties = New MetaSchemaProperties
                properties.ActionClass.Add("BillingAccount")
                properties.ActionClass.Add("BillingCustomerCode")
                Return properties
            End Function

#Region "Fields & Properties"

            ''' <summary>
            ''' Each entry pairs a source column from a QuerySchema table with the view column name
            ''' from Fn, so the enum member name becomes the column alias. SiteGUID is added without
            ''' a relationship, unlike the other columns.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim query As New QuerySchema
                Dim list As New DBFieldCollection

                list.Add(query.CustomerCode(BillingCustomerCode.Fields.GUID), Fn(Fields.GUID))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Customer_Code), Fn(Fields.Customer_Code))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Customer_Name), Fn(Fields.Customer_Name))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Primary_Contact_Number), Fn(Fields.Primary_Contact_Number))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Email_Address), Fn(Fields.Email_Address))
                list.Add(query.Site(Site.Fields.Site), Fn(Fields.Site))
                list.AddWithoutRelationship(query.AssocSite(CustomerCodeSiteAssoc.Fields.SiteGUID), Fn(Fields.SiteGUID))
                list.Add(query.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.Account_Number))
                list.Add(query.OrgPath(OrgData.Fields.Organization_Name), Fn(Fields.Organization_Name))
                list.Add(query.OrgPath(OrgData.Fields.Organization_Path), Fn(Fields.Organization_Path))
                list.Add(query.BilledAssignmentAccount(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fn(Fields.Billing_Start_Date))
                list.Add(query.BilledAssignmentAccount(BilledAssignmentAccounts.Fields.Billing_End_Date), Fn(Fields.Billing_End_Date))
                Return list
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sql As New StringBuilder(1024)

                    ' The SELECT clause comes from ViewFields, so changing GetFields changes the
                    ' columns selected here; 1024 is only the builder's starting capacity.
                    sql.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

                    Dim query As New QuerySchema
                    Dim sb As New QueryStringBuilder(sql.ToString)

                    ' Every join is a left outer join starting from the customer code table. A
                    ' customer code with no billed assignment, account, site or organization still
                    ' appears, with nulls in those columns. One with several assignments or sites
                    ' yields one row per combination. The organization is joined through the
                    ' billed assignment account's OrganizationGUID, not through the customer code.
                    sb.From(query.CustomerCode).
                    LeftOuterJoin(query.AssocBilledAssn, query.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True),
                    query.AssocBilledAssn.Fn(BilledAssignmentCustomerCodeAssoc.Fields.CustomerCodeGUID, True)).
                    LeftOuterJoin(query.BilledAssignmentAccount, query.AssocBilledAssn.Fn(BilledAssignmentCustomerCodeAssoc.Fields.BilledAssignmentGUID, True),
                    query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, True)).
                    LeftOuterJoin(query.Account, query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, True),
                    query.Account.Fn(BillingAccount.Fields.GUID, True)).
                    LeftOuterJoin(query.AssocSite, query.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True), query.AssocSite.Fn(CustomerCodeSiteAssoc.Fields.CustomerCodeGUID, True)).
                    LeftOuterJoin(query.Site, query.AssocSite.Fn(CustomerCodeSiteAssoc.Fields.SiteGUID, True), query.Site.Fn(Schema.Site.Fields.GUID, True)).
                    LeftOuterJoin(query.OrgPath, query.BilledAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID, True), query.OrgPath.Fn(OrgData.Fields.GUID, True))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member name, optionally qualified by the view name; for example,
            ''' Fn(Fields.Site, True) gives CustomerCodeAccountHistory.Site. Renaming an enum member
            ''' therefore renames the view column.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "CustomerCodeAccountHistory." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the field list on first use and reuses the cached collection
                    ' afterward.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Goes through ViewFields to fill the cache, then looks the field up by the
                    ' enum name, which matches the key Fn gave it in GetFields.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

#Region "Field & Table Name Members"

            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return Me.ViewNameShared
                End Get
            End Property

#End Region


#End Region

            ''' <summary>
            ''' Column names of the view, in the same order that GetFields adds them.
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
