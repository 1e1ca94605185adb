' Describes a database view listing users together with the addresses they are associated with.
' GetFields maps user table columns, plus the address GUID from the user-address association
' table, onto aliases named after the Fields enum. ViewFields caches that collection in m_DbFields
' on first use, and ViewFieldItem reads from it. CreateViewSelectQueryText builds the SQL by
' writing the select clause from that collection, then FROM, then the join between the user and
' association tables. Fn and ViewName supply the names callers need to reference the view and its
' columns.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Cairs.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
Partial Class View
    Partial Public Class CALTETIXAddressUsers
        Implements IClsDatabaseView, IClsDataDefinition

#Region "GetMetaProperties"
        ''' <summary>
        ''' Permissions on both CALTETIXAddress and CALTETIXUser govern this view, because it joins users to
        ''' their address associations.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim m As New MetaSchemaProperties()
            m.ActionClass.Add(GetType(CALTETIXAddress).Name)
            m.ActionClass.Add(GetType(CALTETIXUser).Name)
            Return m
        End Function
#End Region


#Region "Fields"

#Region "GetFields"
        ''' <summary>
        ''' Builds the alias-to-column map. Each user column keeps its own name as the alias, except
        ''' the key, which is exposed as CALTETIXUserGUID rather than GUID. The aliases are the
        ''' Fields member names, which is how ViewFieldItem finds them.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch As New QuerySchema
            Dim dbFields As New DBFieldCollection
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.GUID), Fields.CALTETIXUserGUID.ToString())
            ' Comes from the association table, not the user table; without the join this column
            ' would have no source.
            dbFields.Add(sch.schCaltetixUserAddrAssoc(CALTETIXUserAddressAssoc.Fields.CALTETIXAddressGUID), Fields.CALTETIXAddressGUID.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.SwitchGUID), Fields.SwitchGUID.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_Domain_Name), Fields.CALTETIX_User_Domain_Name.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_First_Name), Fields.CALTETIX_User_First_Name.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_Last_Name), Fields.CALTETIX_User_Last_Name.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_Sync_With_PDC), Fields.CALTETIX_User_Sync_With_PDC.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_Phonetic_First_Name), Fields.CALTETIX_User_Phonetic_First_Name.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_Phonetic_Last_Name), Fields.CALTETIX_User_Phonetic_Last_Name.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIXUserProfileGUID), Fields.CALTETIXUserProfileGUID.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_Administrator), Fields.CALTETIX_User_Administrator.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_Licensed), Fields.CALTETIX_User_Licensed.ToString())
            dbFields.Add(sch.schCaltetixUser(CALTETIXUser.Fields.CALTETIX_User_Licensed_Mailbox_User), Fields.CALTETIX_User_Licensed_Mailbox_User.ToString())
            Return dbFields
        End Function
#End Region

#End Region

#Region "CreateViewSelectQueryText"

        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schCaltetix As New QuerySchema
                Dim strBuilderSql As New System.Text.StringBuilder(1024)
                strBuilderSql.Append(CreateSelectClause(ViewFields, databaseType))  ' Always start with the select clause.
                strBuilderSql.Append(FROM)

                ' Writes into strBuilderSql, so the join clause follows the FROM already appended.
                Dim join As New DAOSqlJoin(strBuilderSql)

                ' Inner join, so users with no address association never appear. The association's
                ' CALTETIXAddressGUID column depends on this join.
                join.AddInnerJoin(schCaltetix.schCaltetixUser.TableName, schCaltetix.schCaltetixUser.Fn(CALTETIXUser.Fields.GUID), schCaltetix.schCaltetixUserAddrAssoc.TableName, schCaltetix.schCaltetixUserAddrAssoc.Fn(CALTETIXUserAddressAssoc.Fields.CALTETIXUserGUID))

                ' For a user linked to two addresses, the result holds two rows with identical
                ' user columns and different CALTETIXAddressGUID values.
                Return strBuilderSql.ToString()
            End Get
        End Property
#End Region


#Region "Fn"
        ''' <summary>
        ''' Returns the view column name, for example "CALTETIX_User_Last_Name". With includeViewName set
        ''' it is prefixed with ViewNameShared and a dot.
        ''' </summary>
        ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return ViewNameShared & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property
#End Region

#Region "ViewFields"
        ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Lazy cache: GetFields runs only while m_DbFields is still Nothing, so later
                ' calls return the same collection.
                If (m_DbFields Is Nothing) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region

#Region "ViewFieldItem"
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' Looks up by the enum member's name; each of the thirteen Fields members has an
                ' Add in GetFields under that name.
                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property
#End Region

#Region "ViewName"
        ''' <summary>
        ''' The same value Fn uses as a prefix when includeViewName is set.
        ''' </summary>
        ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Keep these names in step with the aliases in GetFields, because each member name is both
        ''' the SQL column alias and the lookup key.
        ''' </summary>
        Public Enum Fields
            CALTETIXUserGUID
            CALTETIXAddressGUID
            SwitchGUID
            CALTETIX_User_Domain_Name
            CALTETIX_User_First_Name
            CALTETIX_User_Last_Name
            CALTETIX_User_Sync_With_PDC
            CALTETIX_User_Phonetic_First_Name
            CALTETIX_User_Phonetic_Last_Name
            CALTETIXUserProfileGUID
            CALTETIX_User_Administrator
            CALTETIX_User_Licensed
            CALTETIX_User_Licensed_Mailbox_User
        End Enum
    End Class
End Class
End Namespace
