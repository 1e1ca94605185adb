' Defines a picklist view that lists billing accounts with their associated organizations by
' left-joining BillingAccount to BillingAccountOrgAssoc and then to the organization path table.
' The query text reuses the cached ViewFields list for its select clause, and the enum names serve
' both as aliases and as lookup keys.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class AccountOrganizationPicklist
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Member names become column aliases through Fn, which lets ViewFieldItem find each field
        ''' by name.
        ''' </summary>
        Public Enum Fields
            GUID
            Account_Number
            Organization_Name
            Organization_Path
        End Enum


        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim sc = New ViewSchema
                Dim str As New Text.StringBuilder(1024)
                str.Append(CreateSelectClause(ViewFields, databaseType))
                str.Append(FROM)
                ' Left outer joins keep accounts that have no organization link and return null
                ' organization columns for them; an account linked to several organizations
                ' appears once per link.
                str.Append(ADOMod.SQLLeftOuterJoin(sc.BillingAccount.TableName, sc.BillingAccount.Fn(BillingAccount.Fields.GUID), sc.BillingAccountOrgAssoc.TableName, sc.BillingAccountOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.BillingAccountGUID), True))
                str.Append(ADOMod.SQLLeftOuterJoin(sc.BillingAccountOrgAssoc.TableName, sc.BillingAccountOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID), sc.OrganizationPath.TableName, sc.OrganizationPath.Fn(OrgData.Fields.GUID)))

                Return str.ToString
            End Get
        End Property


        Public ReadOnly Property Fn(whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName = True Then
                    Return "AccountOrganizationPicklist." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property


        ''' <summary>
        ''' Built on first read from the ViewSchema definitions and kept in m_DbFields for later
        ''' calls on this instance.
        ''' </summary>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    Dim sc = New ViewSchema
                    Dim f As New DBFieldCollection
                    f.AddWithoutRelationship(sc.BillingAccount.DBFieldItem(BillingAccount.Fields.GUID), Fn(Fields.GUID))
                    f.AddWithoutRelationship(sc.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.Account_Number))

                    Dim dbNameField = sc.OrganizationPath(OrgData.Fields.Organization_Name)
                    ' The name field's table name is set explicitly to the OrganizationPath table,
                    ' so its column is qualified against the table that is actually joined in the
                    ' FROM text.
                    dbNameField.TableName = sc.OrganizationPath.TableName
                    f.AddWithoutRelationship(dbNameField, Fn(Fields.Organization_Name))
                    f.AddWithoutRelationship(sc.OrganizationPath(OrgData.Fields.Organization_Path), Fn(Fields.Organization_Path))

                    m_DbFields = f
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = Me.ViewFields
                End If
                ' The lookup key is the enum name, which is the same text Fn produced when the
                ' field was added.
                Return m_DbFields(whichField.ToString)
            End Get
        End Property


        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim rtn As New Meta.DBSchema.MetaSchemaProperties
            rtn.ActionClass.Add("BillingAccount")
            rtn.ActionClass.Add("Organization")
            Return rtn

        End Function

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

End Class
End Namespace
