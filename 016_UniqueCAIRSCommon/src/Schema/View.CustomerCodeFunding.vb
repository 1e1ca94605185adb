' Defines the CustomerCodeFunding database view. It lists customer codes with their billing
' accounts, the funded programs and allotment details attached to those accounts, and each
' account's fiscal year. It also carries the billing start and end dates from the customer code to
' account association. GetFields assembles the column list, ViewFields caches it, and
' CreateViewSelectQueryText writes the SELECT clause from that list followed by a hand-built FROM
' and join chain. Fn supplies the Fields enum names on both sides, so the list and the joins must
' stay in step.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View

        Partial Public Class CustomerCodeFunding
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Attaches the billing account and billing customer code action classes; a new object
            ''' is returned on each call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As MetaSchemaProperties = New MetaSchemaProperties
                properties.ActionClass.Add("BillingAccount")
                properties.ActionClass.Add("BillingCustomerCode")
                Return properties
            End Function

#Region "Fields & Properties"

            ''' <summary>
            ''' Pairs each source column of a QuerySchema table with its view column name from Fn.
            ''' Funded_Program_Guid takes its value from the association's FundedProgramGUID. The
            ''' billing dates come from the customer code to account association rather than from
            ''' the account itself.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim query As New QuerySchema
                Dim list As New DBFieldCollection

                list.Add(query.CustomerCode(BillingCustomerCode.Fields.GUID), Fn(Fields.GUID))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Customer_Code), Fn(Fields.Customer_Code))
                list.Add(query.CustomerCode(BillingCustomerCode.Fields.Close_Date), Fn(Fields.Close_Date))
                list.Add(query.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.Account_Number))
                list.Add(query.BillingFundedProgram(BillingFundedProgram.Fields.Funded_Program), Fn(Fields.Funded_Program))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Allotment), Fn(Fields.Allotment))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Available_Allotment), Fn(Fields.Available_Allotment))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Funding_Updated_Date), Fn(Fields.Funding_Updated_Date))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), Fn(Fields.Funds_Center))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Fund), Fn(Fields.Fund))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), Fn(Fields.Functional_Area))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Fund_Status_Information), Fn(Fields.Fund_Status_Information))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), Fn(Fields.Additional_Fund_Information))
                list.Add(query.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), Fn(Fields.Funded_Program_Guid))
                list.Add(query.CustomerCodeAccountAssoc(CustomerCodeAccountAssoc.Fields.Billing_Start_Date), Fn(Fields.Billing_Start_Date))
                list.Add(query.CustomerCodeAccountAssoc(CustomerCodeAccountAssoc.Fields.Billing_End_Date), Fn(Fields.Billing_End_Date))
                list.Add(query.BillingFiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fn(Fields.Fiscal_Year_Name))
                ' SiteGUID is added without a relationship; because the site tables are outer
                ' joined, it can be null.
                list.AddWithoutRelationship(query.CustomerCodeSiteAssoc(CustomerCodeSiteAssoc.Fields.SiteGUID), Fn(Fields.SiteGUID))
                Return list
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sql As New StringBuilder(1024)

                    ' The SELECT list comes from ViewFields, so every column in GetFields must
                    ' come from a table joined below.
                    sql.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

                    Dim query As New QuerySchema
                    ' Joins are written as text with String.Format, using table names from
                    ' QuerySchema and qualified column names from each table's Fn.
                    sql.Append(String.Format(" FROM {0}", query.CustomerCode.TableName))
                    ' Inner joins from here on drop any customer code that lacks an account
                    ' association, an account, a funded program association, a funded program or a
                    ' fiscal year. A customer code with several accounts or funded programs
                    ' produces one row per combination.
                    sql.Append(String.Format(" INNER JOIN {0} on {1} = {2}",
                                             query.CustomerCodeAccountAssoc.TableName,
                                             query.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True),
                                             query.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True)))
                    sql.Append(String.Format(" INNER JOIN {0} on {1} = {2}",
                                             query.BillingAccount.TableName,
                                             query.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.BillingAccountGUID, True),
                                             query.BillingAccount.Fn(BillingAccount.Fields.GUID, True)))
                    sql.Append(String.Format(" INNER JOIN {0} on {1} = {2}",
                                             query.BillingFundedProgramAccountAssoc.TableName,
                                             query.BillingAccount.Fn(BillingAccount.Fields.GUID, True),
                                             query.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID, True)))
                    sql.Append(String.Format(" INNER JOIN {0} on {1} = {2}",
                                             query.BillingFundedProgram.TableName,
                                             query.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID, True),
                                             query.BillingFundedProgram.Fn(BillingFundedProgram.Fields.GUID, True)))
                    ' The fiscal year is joined through the billing account's FiscalYearGUID, so
                    ' Fiscal_Year_Name belongs to the account rather than to the funded program
                    ' association.
                    sql.Append(String.Format(" INNER JOIN {0} on {1} = {2}",
                                             query.BillingFiscalYear.TableName,
                                             query.BillingAccount.Fn(BillingAccount.Fields.FiscalYearGUID, True),
                                             query.BillingFiscalYear.Fn(BillingFiscalYear.Fields.GUID, True)))
                    ' Site tables are left outer joined, so a customer code without a site keeps
                    ' its rows with null site columns, while several sites multiply the rows.
                    sql.Append(String.Format(" LEFT OUTER JOIN {0} on {1} = {2}",
                                             query.CustomerCodeSiteAssoc.TableName,
                                             query.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, True),
                                             query.CustomerCodeSiteAssoc.Fn(CustomerCodeSiteAssoc.Fields.CustomerCodeGUID, True)))
                    sql.Append(String.Format(" LEFT OUTER JOIN {0} on {1} = {2}",
                                             query.Site.TableName,
                                             query.CustomerCodeSiteAssoc.Fn(CustomerCodeSiteAssoc.Fields.SiteGUID, True),
                                             query.Site.Fn(Site.Fields.GUID, True)))

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member name or, when asked, the view-qualified name; for example,
            ''' Fn(Fields.Fund, True) gives CustomerCodeFunding.Fund. The plain form is the alias
            ''' assigned in GetFields.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "CustomerCodeFunding." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The field list is built once on first access and cached for later calls.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Fills the cache through ViewFields if needed, then looks the column up by
                    ' its enum name.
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
            ''' Column names of the view as produced by Fn; the members that GetFields adds appear
            ''' here in the same order.
            ''' </summary>
            Public Enum Fields
                GUID
                Customer_Code
                Close_Date
                Account_Number
                Funded_Program
                Allotment
                Available_Allotment
                Funding_Updated_Date
                Funds_Center
                Fund
                Functional_Area
                Fund_Status_Information
                Additional_Fund_Information
                Funded_Program_Guid
                Billing_Start_Date
                Billing_End_Date
                Fiscal_Year_Name
                SiteGUID
                BillingProgramGuid
            End Enum
        End Class

    End Class

End Namespace
