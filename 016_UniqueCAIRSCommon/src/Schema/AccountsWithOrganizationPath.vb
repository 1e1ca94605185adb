' Describes a view that pairs each row of the account consolidation view with the name and path of
' the organization it points to. GetFields builds the five columns, ViewFields caches them in
' m_DbFields, and CreateViewSelectQueryText reads that cached list to write the select clause
' ahead of a left outer join from the accounts to the organization table. Fn and ViewFieldItem
' resolve Fields members by name, which works because every column alias is the matching enum
' member's name.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class AccountsWithOrganizationPath
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("Organization")
                Return MetaSchemaProperties
            End Function

            Private Function GetFields() As DBFieldCollection
                Dim Org As New OrgData
                Dim Account As New View.AccountConsolidatedList()
                ' Each definition goes through UpdateDbFieldsToReferenceCurrentTable before any of
                ' its fields is read, so the fields added below come from the definitions as that
                ' call leaves them.
                Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {Org})
                Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {Account})
                Dim ListOfFields As New DBFieldCollection
                ' The second argument is the column alias, and using the Fields names here is what
                ' lets ViewFieldItem find each column by whichField.ToString.
                ListOfFields.Add(Account.ViewFieldItem(View.BaseAccountConsolidation.Fields.GUID), Fields.GUID.ToString)
                ListOfFields.Add(Account.ViewFieldItem(View.BaseAccountConsolidation.Fields.OrgGUID), Fields.OrgGUID.ToString)
                ListOfFields.Add(Account.ViewFieldItem(View.BaseAccountConsolidation.Fields.Account_Number), Fields.Account_Number.ToString)
                ListOfFields.Add(Org(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
                ListOfFields.Add(Org(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString)
                Return ListOfFields
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim SQLText As New StringBuilder(1024)
                    Dim LastOrgData = New OrgData
                    Dim AccountConsolidatedList As New View.AccountConsolidatedList()

                    SQLText.Append(CreateSelectClause(ViewFields, databaseType))
                    SQLText.Append(FROM)
                    ' The account view is the left side of the outer join on its OrgGUID, so an
                    ' account whose OrgGUID matches no organization GUID still yields a row, with
                    ' Organization_Name and Organization_Path null.
                    SQLText.Append(ADOMod.SQLLeftOuterJoin(AccountConsolidatedList.ViewName(), AccountConsolidatedList(View.BaseAccountConsolidation.Fields.OrgGUID, False), LastOrgData.TableName, LastOrgData.Fn(OrgData.Fields.GUID), True))
                    Return SQLText.ToString
                End Get
            End Property

            ''' <summary>
            ''' With includeViewName set, Fields.OrgGUID becomes
            ''' "AccountsWithOrganizationPath.OrgGUID"; the prefix is a literal, not ViewName.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    Dim str As String
                    If includeViewName Then
                        str = "AccountsWithOrganizationPath." & whichField.ToString
                    Else
                        str = whichField.ToString
                    End If
                    Return str
                End Get
            End Property

            ''' <summary>
            ''' The list is built on the first read and the same collection is returned afterwards,
            ''' so changes a caller makes to it show in later queries.
            ''' </summary>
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
                OrgGUID
                Account_Number
                Organization_Name
                Organization_Path
            End Enum
        End Class
    End Class
End Namespace
