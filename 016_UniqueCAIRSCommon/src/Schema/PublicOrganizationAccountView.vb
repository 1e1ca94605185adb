' Describes a view of public organizations with the billed assignment accounts linked to them
' through an association table. It adds each assignment's organization name, site, account number,
' charge type and billing dates. Every join is a left outer join starting from the public
' organization table, so a public organization with no assignment still gives one row with the
' other columns null. The select clause is written from the cached ViewFields, and the three GUID
' columns at the end of GetFields carry the keys behind the organization, site and account names.
Imports Unique.Utilities
Imports Unique.CoreBase

Namespace Schema
    Partial Public Class View
        Partial Public Class PublicOrganizationAccountView
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("Organization")
                Return MetaSchemaProperties
            End Function

            Private Function GetFields() As DBFieldCollection
                Dim Schema As New ViewSchema()
                Dim ListOfFields As New DBFieldCollection
                ListOfFields.Add(Schema.PublicOrganization(PublicOrganization.Fields.GUID), Fields.GUID.ToString())
                ListOfFields.Add(Schema.PublicOrganization(PublicOrganization.Fields.Public_Organization_Name), Fields.Public_Organization_Name.ToString())
                ListOfFields.Add(Schema.OrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString())
                ListOfFields.Add(Schema.Site(Site.Fields.Site), Fields.Site.ToString())
                ListOfFields.Add(Schema.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                ' Charge_Type is built as an explicit DBField rather than taken from the table
                ' definition. It is typed as Byte with no aggregate and given a
                ' DropdownManagerClass built from the ChargeType type of the billed assignment
                ' accounts DTO.
                ListOfFields.Add(New DBField(Schema.BilledAssignmentAccounts.TableName, Schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.ChargeType), Fields.Charge_Type.ToString(), GetType(Byte), Nothing, DBField.SqlAggregateType.None, New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignmentAccounts.ChargeType)), False, Nothing, Nothing))
                ListOfFields.Add(Schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
                ListOfFields.Add(Schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)
                ' The three key columns go in through AddWithoutRelationship, while the displayed
                ' columns above use Add.
                ListOfFields.AddWithoutRelationship(Schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.SiteGUID), Fields.SiteGUID.ToString)
                ListOfFields.AddWithoutRelationship(Schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString())
                ListOfFields.AddWithoutRelationship(Schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString())
                Return ListOfFields
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim SQLText As New System.Text.StringBuilder(1024)
                    ' ViewFields is filled on its first read, so this call also primes the cache
                    ' that ViewFieldItem uses.
                    SQLText.Append(View.CreateSelectClause(ViewFields, databaseType))

                    SQLText.Append(FROM)
                    Dim Schema As New ViewSchema()
                    Dim sqlJoin As New Root.DAOCore.DAOSqlJoin(SQLText)
                    ' The public organization table is the left side of the first join, the only
                    ' one passed True, and the association then leads to the billed assignment
                    ' account rows. A public organization linked to two assignments with one
                    ' account row each yields two rows.
                    sqlJoin.AddLeftOuterJoin(Schema.PublicOrganization.TableName, Schema.PublicOrganization.Fn(PublicOrganization.Fields.GUID), Schema.Assoc.TableName, Schema.Assoc.Fn(BilledAssignmentPublicOrganizationAssoc.Fields.PublicOrganizationGUID), True)
                    sqlJoin.AddLeftOuterJoin(Schema.Assoc.TableName, Schema.Assoc.Fn(BilledAssignmentPublicOrganizationAssoc.Fields.BilledAssignmentGUID), Schema.BilledAssignmentAccounts.TableName, Schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), False)
                    ' The organization, account and site joins all hang off the billed assignment
                    ' account table rather than off one another, so a missing site leaves the
                    ' organization and account columns filled.
                    sqlJoin.AddLeftOuterJoin(Schema.BilledAssignmentAccounts.TableName, Schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), Schema.OrgData.TableName, Schema.OrgData.Fn(OrgData.Fields.GUID), False)
                    sqlJoin.AddLeftOuterJoin(Schema.BilledAssignmentAccounts.TableName, Schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), Schema.BillingAccount.TableName, Schema.BillingAccount.Fn(BillingAccount.Fields.GUID), False)
                    sqlJoin.AddLeftOuterJoin(Schema.BilledAssignmentAccounts.TableName, Schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.SiteGUID), Schema.Site.TableName, Schema.Site.Fn(Site.Fields.GUID), False)
                    Return SQLText.ToString()
                End Get
            End Property

            ''' <summary>
            ''' With includeViewName set, Fields.Site becomes "PublicOrganizationAccountView.Site".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    Dim str As String
                    If includeViewName Then
                        str = "PublicOrganizationAccountView." & whichField.ToString
                    Else
                        str = whichField.ToString
                    End If
                    Return str
                End Get
            End Property
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Lookup is by alias, and GetFields adds exactly one column per enum member under that
            ''' member's name, so every member resolves.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Fn prefixes names with the literal class name, not with this value, so qualified
            ''' names match the view name only when ViewNameShared holds that same text.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' The order of the members matches the order in which GetFields adds the columns.
            ''' </summary>
            Public Enum Fields
                GUID
                Public_Organization_Name
                Organization_Name
                Site
                Account_Number
                Charge_Type
                Billing_Start_Date
                Billing_End_Date
                SiteGUID
                OrganizationGUID
                BillingAccountGUID
            End Enum
        End Class
    End Class
End Namespace
