' Describes a view of organization and billing account pairs found by two routes: a direct
' association between an organization and an account, and an account associated with one of the
' organization's subscribers. CreateViewSelectQueryText writes one select per route and joins them
' with UNION. A single DAOSqlJoin appends each join to the same StringBuilder right after the FROM
' written before it, so the order of the Append and AddInnerJoin calls is the order of the SQL
' text. Both select clauses come from fresh GetFields calls rather than from the cached
' ViewFields.
Imports Unique.Utilities
Imports Unique.CoreBase

Namespace Schema
    Partial Public Class View
        Partial Public Class OrganizationAccountDropdownView
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("Organization")
                Return MetaSchemaProperties
            End Function

            Private Function GetFields() As DBFieldCollection
                Dim Schema As New QuerySchema()
                Dim ListOfFields As New DBFieldCollection
                ListOfFields.Add(Schema.OrgData(OrgData.Fields.GUID), Fields.GUID.ToString())
                ListOfFields.Add(Schema.OrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString())
                ListOfFields.Add(Schema.OrgData(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString())
                ListOfFields.Add(Schema.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString())
                ' The organization's Code and Abbreviation are aliased Organization_Code and
                ' Organization_Abbreviation, so Fn and ViewFieldItem take those enum names, not
                ' the source field names.
                ListOfFields.Add(Schema.OrgData(OrgData.Fields.Code), Fields.Organization_Code.ToString())
                ListOfFields.Add(Schema.OrgData(OrgData.Fields.Abbreviation), Fields.Organization_Abbreviation.ToString())
                ' Only the billing account GUID goes in through AddWithoutRelationship; every
                ' other column here uses Add.
                ListOfFields.AddWithoutRelationship(Schema.BillingAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.BillingAccountGUID.ToString())
                ListOfFields.Add(Schema.OrgData(OrgData.Fields.Inactive), Fields.Inactive.ToString())
                Return ListOfFields
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim schema As New QuerySchema
                    Dim SQLText As New System.Text.StringBuilder(1024)
                    ' Calling GetFields here builds a new collection and leaves m_DbFields
                    ' untouched.
                    SQLText.Append(View.CreateSelectClause(GetFields, databaseType))
                    SQLText.Append(FROM)
                    Dim sqlJoin As New Root.DAOCore.DAOSqlJoin(SQLText)
                    ' Inner joins drop any organization without an association row and any
                    ' association whose account is missing; True is passed only on the first join
                    ' of each route.
                    sqlJoin.AddInnerJoin(schema.OrgData.TableName, schema.OrgData.Fn(OrgData.Fields.GUID), schema.OrgAssoc.TableName, schema.OrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID), True)
                    sqlJoin.AddInnerJoin(schema.OrgAssoc.TableName, schema.OrgAssoc.Fn(BillingAccountOrgAssoc.Fields.BillingAccountGUID), schema.BillingAccount.TableName, schema.BillingAccount.Fn(BillingAccount.Fields.GUID), False)
                    ' UNION, unlike UNION ALL, removes duplicate rows, so a pair reached through
                    ' both routes is listed once. It also needs both selects to have the same
                    ' columns in the same order, which the shared GetFields provides.
                    SQLText.Append(UNION)
                    SQLText.Append(View.CreateSelectClause(GetFields, databaseType, Nothing, Nothing, True))
                    SQLText.Append(FROM)
                    ' Subscriber route: the organization GUID matches the subscriber's
                    ' OrganizationGUID, the subscriber GUID matches the association's
                    ' SubscriberGUID, and the association's BillingAccountGUID matches the
                    ' account. An organization with two subscribers on the same account yields
                    ' that pair twice before UNION folds it to one row.
                    sqlJoin.AddInnerJoin(schema.OrgData.TableName, schema.OrgData.Fn(OrgData.Fields.GUID), schema.SubscriberMain.TableName, schema.SubscriberMain.Fn(SubscriberMain.Fields.OrganizationGUID), True)
                    sqlJoin.AddInnerJoin(schema.SubscriberMain.TableName, schema.SubscriberMain.Fn(SubscriberMain.Fields.GUID), schema.SubAssoc.TableName, schema.SubAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), False)
                    sqlJoin.AddInnerJoin(schema.SubAssoc.TableName, schema.SubAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), schema.BillingAccount.TableName, schema.BillingAccount.Fn(BillingAccount.Fields.GUID), False)
                    Return SQLText.ToString
                End Get
            End Property

            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    Dim str As String
                    If includeViewName Then
                        str = "OrganizationAccountDropdownView." & whichField.ToString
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

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Enum Fields
                GUID
                Organization_Name
                Organization_Path
                Account_Number
                Organization_Code
                Organization_Abbreviation
                BillingAccountGUID
                Inactive
            End Enum
        End Class
    End Class
End Namespace
