' Defines a view of customer codes whose account association is current, carrying customer, site,
' account, fiscal year and billing-period columns. GetFields maps thirteen source columns from a
' QuerySchema onto aliases produced by Fn, and ViewFields caches that collection.
' CreateViewSelectQueryText renders the collection as the select list before QueryStringBuilder
' adds the joins and a date filter. ViewFieldItem looks columns up by the same enum member names.
Imports Unique.Meta
Imports Unique.Meta.DBObject
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public Class CustomerCodeEnhancedActiveAccounts
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Names the same two action classes as the other views: billing account and billing
        ''' customer code.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' A new instance is returned on each call, with nothing set besides the two
            ' ActionClass entries.
            Dim metaProperties As New DBSchema.MetaSchemaProperties
            metaProperties.ActionClass.Add("BillingAccount")
            metaProperties.ActionClass.Add("BillingCustomerCode")
            Return metaProperties
        End Function

        ''' <summary>
        ''' Unlike CustomerCodeEnhancedAccountOrg.Fields there are no organization members, so from
        ''' Account_Number onward the underlying values are two lower: Account_Number is 8 here and
        ''' 10 there.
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
        End Enum

        ''' <summary>
        ''' Cached column collection; it is Nothing until ViewFields or ViewFieldItem is first read,
        ''' then kept for the life of the instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Same columns as the account history view without the miscellaneous and date fields.
        ''' Billing values come from schema.Assoc here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' This QuerySchema instance is separate from the one CreateViewSelectQueryText
            ' creates.
            Dim schema As New QuerySchema
            Dim retval As New DBFieldCollection
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.GUID), Fn(Fields.GUID))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Code), Fn(Fields.Customer_Code))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Close_Date), Fn(Fields.Close_Date))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Customer_Name), Fn(Fields.Customer_Name))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Primary_Contact_Number), Fn(Fields.Primary_Contact_Number))
            retval.Add(schema.CustomerCode(BillingCustomerCode.Fields.Email_Address), Fn(Fields.Email_Address))
            retval.Add(schema.Site(Site.Fields.Site), Fn(Fields.Site))
            retval.AddWithoutRelationship(schema.AssocSite(CustomerCodeSiteAssoc.Fields.SiteGUID), Fn(Fields.SiteGUID))
            retval.Add(schema.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.Account_Number))
            retval.Add(schema.FiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fn(Fields.Fiscal_Year_Name))
            ' These are the same association fields that the WHERE clause tests against the
            ' current date.
            retval.Add(schema.Assoc(CustomerCodeAccountAssoc.Fields.Billing_Sequence), Fn(Fields.Billing_Sequence))
            retval.Add(schema.Assoc(CustomerCodeAccountAssoc.Fields.Billing_Start_Date), Fn(Fields.Billing_Start_Date))
            retval.Add(schema.Assoc(CustomerCodeAccountAssoc.Fields.Billing_End_Date), Fn(Fields.Billing_End_Date))

            ' Thirteen entries are returned, one per Fields member, in select-list order.
            Return retval
        End Function

        ''' <summary>
        ''' Same join chain as the account history view, followed by a filter on the association's
        ''' billing dates.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Only seeds QueryStringBuilder; the returned text comes from qc, not from this
                ' builder.
                Dim sBuilder As New System.Text.StringBuilder(1024)
                ' Reading ViewFields builds the column collection if needed, so the select list
                ' follows GetFields order.
                sBuilder.Append(CreateSelectClause(ViewFields, databaseType))

                Dim schema As New QuerySchema

                ' The builder starts from the select list and appends FROM, the joins and WHERE
                ' through its chained calls.
                Dim qc As New QueryStringBuilder(sBuilder.ToString)
                ' The start date is compared with "<=" and the end date with ">=" against
                ' ReturnGetDateForNow, so a period that begins or ends today counts as active.
                ' ExprOrIsNull handles a null date.
                qc.From(schema.CustomerCode) _
                    .LeftOuterJoin(schema.Assoc, schema.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True), schema.Assoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True)) _
                    .LeftOuterJoin(schema.Account, schema.Assoc.Fn(CustomerCodeAccountAssoc.Fields.BillingAccountGUID, True), schema.Account.Fn(BillingAccount.Fields.GUID, True)) _
                    .LeftOuterJoin(schema.AssocSite, schema.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True), schema.AssocSite.Fn(CustomerCodeSiteAssoc.Fields.CustomerCodeGUID, True)) _
                    .LeftOuterJoin(schema.Site, schema.AssocSite.Fn(CustomerCodeSiteAssoc.Fields.SiteGUID, True), schema.Site.Fn(Site.Fields.GUID, True)) _
                    .LeftOuterJoin(schema.FiscalYear, schema.Account.Fn(BillingAccount.Fields.FiscalYearGUID, True), schema.FiscalYear.Fn(BillingFiscalYear.Fields.GUID, True)) _
                    .Where() _
                    .ExprOrIsNull(schema.Assoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, False), "<=", Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnGetDateForNow) _
                    .And().ExprOrIsNull(schema.Assoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, False), ">=", Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnGetDateForNow)

                ' Every join is a LEFT OUTER JOIN from BillingCustomerCode and no organization
                ' table is involved; the account and fiscal year hang off the association, and the
                ' site hangs off the site association. Join conditions pass True to qualify
                ' columns, while the WHERE clause passes False. For example, if today falls in a
                ' period that began yesterday and ends tomorrow, both comparisons hold; a period
                ' that ended yesterday fails the ">=" test and its row is dropped.
                Return qc.ToString

            End Get
        End Property

        ''' <summary>
        ''' Returns the alias, optionally prefixed with "CustomerCodeEnhancedActiveAccounts.".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As CustomerCodeEnhancedActiveAccounts.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.Email_Address, True) gives
                ' "CustomerCodeEnhancedActiveAccounts.Email_Address".
                If includeViewName Then
                    Return "CustomerCodeEnhancedActiveAccounts" & "." & whichField.ToString()
                Else
                    ' The bare member name is both the alias each column carries in GetFields and
                    ' the key ViewFieldItem uses.
                    Return whichField.ToString()
                End If

            End Get
        End Property


        ''' <summary>
        ''' One collection answers both interface members and is reused after the first build.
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
                If IsNothing(m_DbFields) Then
                    ' Routing through ViewFields ensures the cache is filled before the lookup.
                    m_DbFields = ViewFields
                End If
                ' All thirteen member names were registered in GetFields, so each lookup finds its
                ' column.
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


    End Class

End Class
End Namespace
