' Defines a view of the subscribers attached to each telephone control officer group, together
' with the billing account each row applies to. Its query text is a UNION of two inner-joined
' selects. One select covers accounts tied directly to the group through TCODirectAccountAssoc.
' The other covers accounts reached through an organization linked to the group. Both field lists
' begin with BillingAccountGUID and then give the same common fields in the same order, and
' ViewFields exposes the direct-account list as the view's column set.
Imports Unique.Utilities
Imports UCORE = Unique.CoreBase.Root.DAOCore

Namespace Schema
Partial Public Class View
    Partial Public Class TCOSubscriberByAccount
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' These names are column aliases in both union branches and lookup keys in ViewFieldItem,
        ''' so they must match across the two field lists.
        ''' </summary>
        Public Enum Fields
            GUID
            Telephone_Control_Officer
            First_Name
            Last_Name
            Email_Address
            Contact_Phone_Number
            BillingAccountGUID
            Is_Portal_Administrator
        End Enum

#Region "Structure"

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim rtn As New Meta.DBSchema.MetaSchemaProperties
            rtn.ActionClass.Add("Subscribers")
            rtn.ActionClass.Add("BillingAccount")
            Return rtn

        End Function

#End Region

#Region "Create Query Text"

        ''' <summary>
        ''' Field list for the direct branch, with the account GUID taken from TCODirectAccountAssoc
        ''' ahead of the common subscriber and group columns.
        ''' </summary>
        Private Function GetFields_DirectAccount() As DBFieldCollection
            Dim sc = New ViewSchema

            Dim f As New DBFieldCollection
            f.AddWithoutRelationship(sc.TCODirectAccountAssoc(TCODirectAccountAssoc.Fields.AccountGUID), Fn(Fields.BillingAccountGUID))
            GetFields_AddCommonFields(f, sc)
            Return f
        End Function

        ''' <summary>
        ''' In the organization branch the account GUID comes from BillingAccountOrgAssoc instead,
        ''' but it is given the same alias so the union columns line up.
        ''' </summary>
        Private Function GetFields_AccountOrgTCOAssoc() As DBFieldCollection
            Dim sc = New ViewSchema
            Dim f As New DBFieldCollection
            f.AddWithoutRelationship(sc.BillingAccountOrgAssoc(BillingAccountOrgAssoc.Fields.BillingAccountGUID), Fn(Fields.BillingAccountGUID))
            GetFields_AddCommonFields(f, sc)
            Return f
        End Function

        ''' <summary>
        ''' The order of these adds fixes the column positions after BillingAccountGUID in each
        ''' select, and a UNION matches columns by position.
        ''' </summary>
        Private Sub GetFields_AddCommonFields(myFields As DBFieldCollection, sch As ViewSchema)
            myFields.Add(sch.SubscriberMain(SubscriberMain.Fields.GUID), Fn(Fields.GUID))
            myFields.Add(sch.TCOMain(TCOMain.Fields.Telephone_Control_Officer_Group), Fn(Fields.Telephone_Control_Officer))
            myFields.Add(sch.SubscriberMain(SubscriberMain.Fields.First_Name), Fn(Fields.First_Name))
            myFields.Add(sch.SubscriberMain(SubscriberMain.Fields.Last_Name), Fn(Fields.Last_Name))
            myFields.Add(sch.SubscriberMain(SubscriberMain.Fields.Email_Address), Fn(Fields.Email_Address))
            myFields.Add(sch.SubscriberMain(SubscriberMain.Fields.Contact_Phone_Number), Fn(Fields.Contact_Phone_Number))
            myFields.Add(sch.SubscriberMain(SubscriberMain.Fields.Is_Portal_Administrator), Fn(Fields.Is_Portal_Administrator))
        End Sub


        ''' <summary>
        ''' Writes the direct-account select, then the View.UNION text, then the organization select
        ''' into one builder; both halves must produce the same column count and order.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sc = New ViewSchema

                Dim str As New Text.StringBuilder(1024)

                CreateViewSelectQueryText_DirectAccount(str, sc, databaseType)

                str.Append(View.UNION)

                CreateViewSelectQueryText_AccountOrgTCOAssoc(str, sc, databaseType)

                Return str.ToString
            End Get
        End Property

        ''' <summary>
        ''' Fields returned are those that directly reference the billing account
        ''' </summary>
        Private Sub CreateViewSelectQueryText_DirectAccount(str As Text.StringBuilder, sch As ViewSchema, databaseType As DBField.EnumDBType)

            str.Append(CreateSelectClause(GetFields_DirectAccount, databaseType))
            str.Append(FROM)
            ' DAOSqlJoin appends its join text into the same builder; the chain starts at TCOMain,
            ' and only the first join passes True.
            With New UCORE.DAOSqlJoin(str)
                ' Inner joins leave out any group that lacks a direct account link or subscribers,
                ' so only groups with both contribute rows to this branch.
                .AddInnerJoin(sch.TCOMain.TableName, sch.TCOMain.Fn(TCOMain.Fields.GUID), sch.TCODirectAccountAssoc.TableName, sch.TCODirectAccountAssoc.Fn(TCODirectAccountAssoc.Fields.TCOGUID), True)
                .AddInnerJoin(sch.TCOMain.TableName, sch.TCOMain.Fn(TCOMain.Fields.GUID), sch.TCOSubscribers.TableName, sch.TCOSubscribers.Fn(TCOSubscribers.Fields.TCOGUID))
                .AddInnerJoin(sch.TCOSubscribers.TableName, sch.TCOSubscribers.Fn(TCOSubscribers.Fields.SubscriberGUID), sch.SubscriberMain.TableName, sch.SubscriberMain.Fn(SubscriberMain.Fields.GUID))
            End With
        End Sub

        ''' <summary>
        ''' Sqlstring where fields filtered by account reference the organization in the Acct Org TCO assoc table
        ''' </summary>
        Private Sub CreateViewSelectQueryText_AccountOrgTCOAssoc(str As Text.StringBuilder, sch As ViewSchema, databaseType As DBField.EnumDBType)

            str.Append(CreateSelectClause(GetFields_AccountOrgTCOAssoc, databaseType))
            str.Append(FROM)
            With New UCORE.DAOSqlJoin(str)
                .AddInnerJoin(sch.TCOMain.TableName, sch.TCOMain.Fn(TCOMain.Fields.GUID), sch.TCOSubscribers.TableName, sch.TCOSubscribers.Fn(TCOSubscribers.Fields.TCOGUID), True)
                .AddInnerJoin(sch.TCOSubscribers.TableName, sch.TCOSubscribers.Fn(TCOSubscribers.Fields.SubscriberGUID), sch.SubscriberMain.TableName, sch.SubscriberMain.Fn(SubscriberMain.Fields.GUID))
                ' Goes from the group to its organizations and then to every billing account
                ' linked to those organizations; each subscriber, organization and account
                ' combination reached yields a row in this branch.
                .AddInnerJoin(sch.TCOMain.TableName, sch.TCOMain.Fn(TCOMain.Fields.GUID), sch.OrgTCOAssoc.TableName, sch.OrgTCOAssoc.Fn(OrgTCOAssoc.Fields.TCOGUID))
                .AddInnerJoin(sch.OrgTCOAssoc.TableName, sch.OrgTCOAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID), sch.OrgData.TableName, sch.OrgData.Fn(OrgData.Fields.GUID))
                .AddInnerJoin(sch.OrgData.TableName, sch.OrgData.Fn(OrgData.Fields.GUID), sch.BillingAccountOrgAssoc.TableName, sch.BillingAccountOrgAssoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID))
            End With
        End Sub

#End Region


#Region "Fields"

        ''' <summary>
        ''' For example, Fn(Fields.Email_Address, True) returns
        ''' TCOSubscriberByAccount.Email_Address, and without the flag it returns Email_Address.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName = True Then
                    Return "TCOSubscriberByAccount." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property


        ''' <summary>
        ''' Only the direct-account field list is used; the organization branch has the same aliases
        ''' and column order, so this list also describes the union's columns.
        ''' </summary>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields_DirectAccount()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks the column up by enum name and fills the cache through ViewFields if it is still
        ''' empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

#End Region



        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class


End Class
End Namespace
