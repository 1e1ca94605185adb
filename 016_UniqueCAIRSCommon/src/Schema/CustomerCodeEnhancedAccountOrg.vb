' Defines a database view that joins customer codes to their organization, account association,
' billing account, site and fiscal year. ViewFields builds the column collection once through
' GetFields, and CreateViewSelectQueryText turns that collection into the select list before
' adding a hand-written FROM clause. Fn supplies the alias each column is registered under, so
' ViewFieldItem can look a column up by the same enum member name. GetMetaProperties and ViewName
' answer the data-definition interface.
Imports Unique.Meta
Imports Unique.Meta.DBObject
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public Class CustomerCodeEnhancedAccountOrg
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Holds no state; the field collection is built lazily on first access rather than here.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Lists the business classes that act on rows of this view: billing account and billing
        ''' customer code.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Builds a fresh instance on each call and sets nothing but the ActionClass entries.
            Dim metaProperties As New DBSchema.MetaSchemaProperties
            metaProperties.ActionClass.Add("BillingAccount")
            metaProperties.ActionClass.Add("BillingCustomerCode")
            Return metaProperties
        End Function

        ''' <summary>
        ''' Same columns as the active accounts view, plus Organization_Name and Organization_Path.
        ''' </summary>
        Public Enum Fields
            [GUID]
            [Customer_Code]
            [Close_Date]
            [Customer_Name]
            [Primary_Contact_Number]
            [Email_Address]
            [Site]
            [SiteGUID]
            [Organization_Name]
            [Organization_Path]
            [Account_Number]
            [Fiscal_Year_Name]
            [Billing_Sequence]
            [Billing_Start_Date]
            [Billing_End_Date]
        End Enum


        ''' <summary>
        ''' The FROM clause is written by hand with positional placeholders. Each join uses a table
        ''' name followed by the two sides of its ON condition. Adding or removing a join shifts
        ''' every later index and its argument.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' 1024 is only the initial capacity; the builder grows if the select list and
                ' joins run longer.
                Dim sBuilder As New System.Text.StringBuilder(1024)
                ' Reading ViewFields here triggers GetFields on first use, so the select list
                ' follows the column order set there.
                sBuilder.Append(CreateSelectClause(ViewFields, databaseType))
                ' Enum arguments format as their member names. For example, {0}..{5} give "OrgData
                ' INNER JOIN CustomerCodeOrganizationAssoc ON OrgData.GUID =
                ' CustomerCodeOrganizationAssoc.OrganizationGUID".
                sBuilder.Append(String.Format(" FROM {0}
                        INNER JOIN {1} ON {2}.{3} =
                            {4}.{5} 
                        RIGHT OUTER JOIN
                         {6} ON {7}.{8} = 
                            {9}.{10} 
                        LEFT OUTER JOIN
                         {11} ON {12}.{13} = 
                            {14}.{15} 
                        LEFT OUTER JOIN
                         {16} ON {17}.{18} = 
                            {19}.{20} 
                        LEFT OUTER JOIN
                         {21} ON {22}.{23} = 
                            {24}.{25} 
                        LEFT OUTER JOIN
                         {26} ON {27}.{28} = 
                            {29}.{30} 
                        LEFT OUTER JOIN
                         {31} ON {32}.{33} = {34}.{35}",
                         "OrgData", "CustomerCodeOrganizationAssoc" _
              , "OrgData", OrgData.Fields.GUID _
              , "CustomerCodeOrganizationAssoc", CustomerCodeOrganizationAssoc.Fields.OrganizationGUID _
              , "BillingCustomerCode", "CustomerCodeOrganizationAssoc" _
              , CustomerCodeOrganizationAssoc.Fields.CustomerCodeGUID, "BillingCustomerCode", BillingCustomerCode.Fields.GUID _
              , "CustomerCodeAccountAssoc", "BillingCustomerCode" _
              , BillingCustomerCode.Fields.GUID, "CustomerCodeAccountAssoc" _
              , CustomerCodeAccountAssoc.Fields.CustomerCodeGUID _
              , BillingAccount.TblName _
              , "CustomerCodeAccountAssoc" _
              , CustomerCodeAccountAssoc.Fields.BillingAccountGUID, BillingAccount.TblName _
              , BillingAccount.Fields.GUID _
              , "CustomerCodeSiteAssoc", "BillingCustomerCode" _
              , BillingCustomerCode.Fields.GUID, "CustomerCodeSiteAssoc" _
              , CustomerCodeSiteAssoc.Fields.CustomerCodeGUID, "Site" _
              , "Site", Site.Fields.GUID, "CustomerCodeSiteAssoc" _
              , CustomerCodeSiteAssoc.Fields.SiteGUID, "BillingFiscalYear", BillingAccount.TblName _
              , BillingAccount.Fields.FiscalYearGUID, "BillingFiscalYear" _
              , BillingFiscalYear.Fields.GUID))

                ' The RIGHT OUTER JOIN keeps BillingCustomerCode as the preserved side, so a
                ' customer code with no organization link still yields a row with null
                ' Organization_Name and Organization_Path, and the later LEFT OUTER JOINs keep
                ' every such row. A code linked to several accounts or sites returns one row per
                ' combination. BillingAccount.TblName serves both as the joined table and as the
                ' qualifier for its GUID and FiscalYearGUID, so the fiscal year is reached through
                ' the account.
                Return sBuilder.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the alias, optionally prefixed with "CustomerCodeEnhancedAccountOrg.".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As CustomerCodeEnhancedAccountOrg.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' With the flag set the result is view-qualified; for example, Fn(Fields.Site,
                ' True) gives "CustomerCodeEnhancedAccountOrg.Site". The square brackets in the
                ' enum only escape names and are not part of the text.
                If includeViewName Then
                    Return "CustomerCodeEnhancedAccountOrg" & "." & whichField.ToString()
                Else
                    ' The bare member name is the alias GetFields registers each column under.
                    Return whichField.ToString()
                End If

            End Get
        End Property


        ''' <summary>
        ''' Serves both interfaces from one collection, which is built on the first read and then
        ''' reused by this instance.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Going through ViewFields guarantees the collection exists before the name
                ' lookup.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' The key is the enum member name, which equals the alias GetFields used for that
                ' column, so all fifteen members resolve.
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Both interface members return the same shared name, so the table-or-view name and the
        ''' view name never differ.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Column order here sets the select-list order. This view takes its sources from
        ''' ViewSchema, where the other two views use QuerySchema.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' ViewSchema supplies the source objects whose columns are mapped onto this view's
            ' aliases.
            Dim es = New ViewSchema

            Dim retval As New DBFieldCollection
            retval.Add(es.CustomerCode(BillingCustomerCode.Fields.GUID), Fn(Fields.GUID))
            retval.Add(es.CustomerCode(BillingCustomerCode.Fields.Customer_Code), Fn(Fields.Customer_Code))
            retval.Add(es.CustomerCode(BillingCustomerCode.Fields.Close_Date), Fn(Fields.Close_Date))
            retval.Add(es.CustomerCode(BillingCustomerCode.Fields.Customer_Name), Fn(Fields.Customer_Name))
            retval.Add(es.CustomerCode(BillingCustomerCode.Fields.Primary_Contact_Number), Fn(Fields.Primary_Contact_Number))
            retval.Add(es.CustomerCode(BillingCustomerCode.Fields.Email_Address), Fn(Fields.Email_Address))
            retval.Add(es.Site(Site.Fields.Site), Fn(Fields.Site))
            ' SiteGUID is the only column added through AddWithoutRelationship; every other column
            ' here uses Add.
            retval.AddWithoutRelationship(es.AssocSite(CustomerCodeSiteAssoc.Fields.SiteGUID), Fn(Fields.SiteGUID))

            ' Fields.Organization_Name.ToString gives the same text as
            ' Fn(Fields.Organization_Name) without the view name.
            retval.Add(es.OrgPath(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
            retval.Add(es.OrgPath(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString)


            ' The account column is read through DBFieldItem on es.Account, while the other
            ' sources are indexed directly.
            retval.Add(es.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.Account_Number))
            retval.Add(es.FiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fn(Fields.Fiscal_Year_Name))
            ' These three columns are keyed by CustomerCodeAccountAssoc fields, which matches the
            ' LEFT OUTER JOIN on that table in the FROM clause.
            retval.Add(es.AccountAssoc(CustomerCodeAccountAssoc.Fields.Billing_Sequence), Fn(Fields.Billing_Sequence))
            retval.Add(es.AccountAssoc(CustomerCodeAccountAssoc.Fields.Billing_Start_Date), Fn(Fields.Billing_Start_Date))
            retval.Add(es.AccountAssoc(CustomerCodeAccountAssoc.Fields.Billing_End_Date), Fn(Fields.Billing_End_Date))

            ' Fifteen entries are returned, one per Fields member, in the order they were added.
            Return retval
        End Function

        ''' <summary>
        ''' Filled on first read of ViewFields.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
    End Class

End Class
End Namespace
