' Defines a database view that starts from customer codes and left-joins their account
' associations, the accounts, those accounts' fiscal years, and the site associations with their
' sites. GetFields pairs each source column with an alias taken from the Fields enum through Fn,
' and ViewFields caches that collection on first use. CreateViewSelectQueryText builds the select
' clause from the cached fields and then appends the FROM and join chain. ViewFieldItem looks up a
' single column by its enum name in the same cache.
Imports Unique.Meta
Imports Unique.Meta.DBObject
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public Class CustomerCodeEnhancedAccountHistory
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Each member's name is used verbatim as a column alias by Fn and as the lookup key in
        ''' ViewFieldItem, so renaming a member renames the view column.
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
            [Account_Number]
            [Fiscal_Year_Name]
            [Billing_Sequence]
            [Billing_Start_Date]
            [Billing_End_Date]
            [Customer_Code_Miscellaneous_1]
            [Customer_Code_Miscellaneous_2]
            [Customer_Code_Miscellaneous_3]
            [Customer_Code_Miscellaneous_4]
            [Customer_Code_Miscellaneous_5]
            [Customer_Code_Miscellaneous_6]
            [Customer_Code_Miscellaneous_7]
            [Customer_Code_Miscellaneous_8]
            [Customer_Code_Miscellaneous_9]
            [Customer_Code_Miscellaneous_10]
            [Customer_Code_Miscellaneous_11]
            [Customer_Code_Miscellaneous_12]
            [Customer_Code_Miscellaneous_13]
            [Customer_Code_Miscellaneous_14]
            [Customer_Code_Miscellaneous_15]
            [Customer_Code_Date_1]
            [Customer_Code_Date_2]
            [Customer_Code_Date_3]
            [Customer_Code_Date_4]
            [Customer_Code_Date_5]
        End Enum

        ''' <summary>
        ''' Holds the field collection built by GetFields; it stays Nothing until ViewFields or
        ''' ViewFieldItem first runs, and is then reused for the life of this instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Builds a new QuerySchema and pairs each table column with the matching enum alias from
        ''' Fn without the view prefix, so every collection key equals a Fields member name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schema As New QuerySchema
            Dim retval As New DBFieldCollection
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.GUID), Fn(Fields.GUID))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code), Fn(Fields.Customer_Code))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Close_Date), Fn(Fields.Close_Date))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Name), Fn(Fields.Customer_Name))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Primary_Contact_Number), Fn(Fields.Primary_Contact_Number))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Email_Address), Fn(Fields.Email_Address))
            ' Site comes from the Site table, which is reached through the site association join,
            ' so it is null when the customer code has no linked site.
            retval.Add(schema.Site(Site.Fields.Site), Fn(Fields.Site))
            ' Only this column goes through AddWithoutRelationship; every other column uses Add.
            retval.AddWithoutRelationship(schema.AssocSite(CustomerCodeSiteAssoc.Fields.SiteGUID), Fn(Fields.SiteGUID))
            retval.Add(schema.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.Account_Number))
            retval.Add(schema.FiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fn(Fields.Fiscal_Year_Name))
            ' Billing sequence and the billing start and end dates belong to the
            ' customer-code-to-account association row, so they differ for each account linked to
            ' the same customer code.
            retval.Add(schema.AssocAccount(CustomerCodeAccountAssoc.Fields.Billing_Sequence), Fn(Fields.Billing_Sequence))
            retval.Add(schema.AssocAccount(CustomerCodeAccountAssoc.Fields.Billing_Start_Date), Fn(Fields.Billing_Start_Date))
            retval.Add(schema.AssocAccount(CustomerCodeAccountAssoc.Fields.Billing_End_Date), Fn(Fields.Billing_End_Date))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_1), Fn(Fields.Customer_Code_Miscellaneous_1))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_2), Fn(Fields.Customer_Code_Miscellaneous_2))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_3), Fn(Fields.Customer_Code_Miscellaneous_3))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_4), Fn(Fields.Customer_Code_Miscellaneous_4))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_5), Fn(Fields.Customer_Code_Miscellaneous_5))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_6), Fn(Fields.Customer_Code_Miscellaneous_6))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_7), Fn(Fields.Customer_Code_Miscellaneous_7))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_8), Fn(Fields.Customer_Code_Miscellaneous_8))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_9), Fn(Fields.Customer_Code_Miscellaneous_9))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_10), Fn(Fields.Customer_Code_Miscellaneous_10))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_11), Fn(Fields.Customer_Code_Miscellaneous_11))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_12), Fn(Fields.Customer_Code_Miscellaneous_12))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_13), Fn(Fields.Customer_Code_Miscellaneous_13))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_14), Fn(Fields.Customer_Code_Miscellaneous_14))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Miscellaneous_15), Fn(Fields.Customer_Code_Miscellaneous_15))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Date_1), Fn(Fields.Customer_Code_Date_1))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Date_2), Fn(Fields.Customer_Code_Date_2))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Date_3), Fn(Fields.Customer_Code_Date_3))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Date_4), Fn(Fields.Customer_Code_Date_4))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code_Date_5), Fn(Fields.Customer_Code_Date_5))

            Return retval
        End Function

        ''' <summary>
        ''' Uses left outer joins throughout, so a customer code with no accounts or sites still
        ''' yields one row, with nulls in those columns. Both association joins branch from the
        ''' customer code, so a code with 2 linked accounts and 3 linked sites produces 2 × 3 = 6
        ''' rows.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sBuilder As New System.Text.StringBuilder(1024)
                ' The select clause is derived from ViewFields for the requested database type, so
                ' it lists exactly the columns registered in GetFields.
                sBuilder.Append(CreateSelectClause(ViewFields, databaseType))

                Dim schema As New QuerySchema

                ' The builder starts from the select clause text, and the From and join calls
                ' below append to it in order.
                Dim qc As New QueryStringBuilder(sBuilder.ToString)
                qc.From(schema.CustomerCode) _
                    .LeftOuterJoin(schema.AssocAccount, schema.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True), schema.AssocAccount.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True)) _
                    .LeftOuterJoin(schema.Account, schema.AssocAccount.Fn(CustomerCodeAccountAssoc.Fields.BillingAccountGUID, True), schema.Account.Fn(BillingAccount.Fields.GUID, True)) _
                    .LeftOuterJoin(schema.AssocSite, schema.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True), schema.AssocSite.Fn(CustomerCodeSiteAssoc.Fields.CustomerCodeGUID, True)) _
                    .LeftOuterJoin(schema.Site, schema.AssocSite.Fn(CustomerCodeSiteAssoc.Fields.SiteGUID, True), schema.Site.Fn(Site.Fields.GUID, True)) _
                    .LeftOuterJoin(schema.FiscalYear, schema.Account.Fn(BillingAccount.Fields.FiscalYearGUID, True), schema.FiscalYear.Fn(BillingFiscalYear.Fields.GUID, True))

                Return qc.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gives the column alias for a field. For example, Fn(Fields.Site) returns "Site" and
        ''' Fn(Fields.Site, True) returns "CustomerCodeEnhancedAccountHistory.Site". The prefix is a
        ''' literal string and is not read from ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As CustomerCodeEnhancedAccountHistory.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "CustomerCodeEnhancedAccountHistory" & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If

            End Get
        End Property


        ''' <summary>
        ''' Serves both interface members from one lazily built collection, so callers through
        ''' either interface see the same instance.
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
                ' Goes through ViewFields to fill the cache, then indexes by the enum name. This
                ' works because GetFields stored each column under that same name.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the shared ViewNameShared, so both interface members return the same name on
        ''' every instance.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


    End Class

End Class
End Namespace
