' Declares the schema of the table that holds each person's identity, contact and password-related
' columns; by its own description, a row here grants no login. The Fields enum supplies the column
' names. DBFields builds the DBField list once per instance, and Fn, DBFieldItem and the
' constraint and index methods all resolve through those names. GUID and Email_Address are each
' kept unique, and PublicOrganizationGUID is both linked to PublicOrganization and indexed. The
' shared RelateToGUID and GUIDRelationship helpers let other tables, such as UserLogin, point at a
' row by its GUID.
Imports Unique.Utilities
Namespace Schema

Public Class UserReference
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Uses the same "Users" action class as UserLogin.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim l_Properties As New Unique.Meta.DBSchema.MetaSchemaProperties
        l_Properties.ActionClass.Add("Users")
        Return l_Properties
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            ' TblName is not declared in this class, yet every DBField built below and every
            ' table-qualified Fn result takes its table name from it.
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Member names double as column names through ToString. All columns that UserLogin.GetChanges
    ''' lists as deleted, except User_Name, are members here. Is_Email_Address_Validated and
    ''' PublicOrganizationGUID are members that list never names.
    ''' </summary>
    Public Enum Fields
        GUID
        Email_Address
        Password
        RandomSaltValue
        Is_Email_Address_Validated

        Last_Activity_Date
        Last_Login_Date
        Last_Password_Change_Date
        Last_Login_Location
        Creation_Date
        Is_Locked_Out
        Last_Locked_Out_Date
        Failed_Password_Attempt_Count
        Failed_Password_Attempt_Window_Start
        PublicOrganizationGUID

        First_Name
        Last_Name
        Phone_Number
        Alt_Phone_Number
        Fax_Phone_Number
        Comment
    End Enum


    ''' <summary>
    ''' Builds one DBField per enum member, twenty-one in all and in enum order. It stores the
    ''' collection in m_DbFields and returns it; a repeat call replaces the cached list.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, 0))


        ' Sized 320 characters. CreateTableConstraints also makes it unique across the whole
        ' table, matching the rule in its description.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Email_Address.ToString, True, GetType(String), 320, , , , , "The E-mail address of the user.  The email address must be unique for all users and across all applications."))
        ' Password and RandomSaltValue are plain String columns of length 256. This class only
        ' declares them and does no hashing or salting itself.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Password.ToString, False, GetType(String), 256, , , , , "When forms authentication is used, this is the encrypted password hash.  The encryption uses a FIPS-compliant algorithm."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.RandomSaltValue.ToString, False, GetType(String), 256, , , , , "When forms authentication is used, this is a random value called ""Salt"" that is used to make the password more secure."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Is_Email_Address_Validated.ToString, True, GetType(Boolean), , , , , , "Indicates that a user has validated their email address."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Last_Activity_Date.ToString, False, GetType(DateTime), , , , , , "The date and time of the last activity of this user."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Last_Login_Date.ToString, False, GetType(DateTime), , , , , , "The Time and Date of the last Login by the current user."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Last_Password_Change_Date.ToString, False, GetType(DateTime), , , , , , "The Date and Time the current user Last Changed his or her Password."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Last_Login_Location.ToString, False, GetType(String), 100, , , , , "Provide the Last Login Location for the current user."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Creation_Date.ToString, True, GetType(DateTime), , , , , , "The date and time when the user was created."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Is_Locked_Out.ToString, True, GetType(Boolean), , , , , , "If too many authentication attempts have been made for a user, then this field indicates that the user is locked out of the system and cannot log in until their user account is unlocked."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Last_Locked_Out_Date.ToString, False, GetType(DateTime), , , , , , "The date and time of the last user lockout."))
        ' The only Integer column. It passes 0 after the type, as GUID does, while the other
        ' columns leave that argument out.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Failed_Password_Attempt_Count.ToString, True, GetType(Integer), 0, , , , , "The number of failed password attempts."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Failed_Password_Attempt_Window_Start.ToString, False, GetType(DateTime), , , , , , "The date and time of the last failed login attempt."))
        ' The referencing column of the foreign key in CreateForeignKeyConstraints, and the only
        ' column CreateIndexes indexes.
        m_DbFields.Add(New DBField(Me.TableName, Fields.PublicOrganizationGUID.ToString, False, GetType(Guid), , , , , , "A reference to the public organization that this user belongs to.  This information also may be used for the following:  To determine which TCO, if any, is responsible for this user.  How this user might be billed by the system."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.First_Name.ToString, True, GetType(String), 25, , , , , "The First Name of the user."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Last_Name.ToString, True, GetType(String), 25, , , , , "The Last Name of the user."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Phone_Number.ToString, False, GetType(String), 30, , , , , "The Telephone number of the user."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Alt_Phone_Number.ToString, False, GetType(String), 30, , , , , "The Alternate telephone number for the current user."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Fax_Phone_Number.ToString, False, GetType(String), 30, , , , , "The Fax number for the current user."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Comment.ToString, False, GetType(String), 255, , , , , "Any comment that relates to the user."))
        Return m_DbFields


    End Function

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' On the first read this calls GetFields; later reads return the collection cached in
            ' m_DbFields.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' Unique across all rows, so no two user references can share an email address.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Email_Address)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes Rule.None for both the delete and the update rule, unlike the Rule.Cascade that
        ' UserLogin passes for its link to this table.
        PublicOrganization.RelateToGUID(dsNew, TableName, Fn(Fields.PublicOrganizationGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The index is non-unique because many users may share one organization.
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.PublicOrganizationGUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Finds a column by the enum member's text, which matches because GetFields names each
            ' DBField with the same ToString value.
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.Email_Address) returns "Email_Address"; with IncludeTableInName set
    ''' to True it returns TableName followed by ".Email_Address".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strValue As String
            strValue = WhichField.ToString
            If IncludeTableInName = True Then
                strValue = TableName & "." & strValue
            End If
            Return strValue
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "A reference to a user or former user of an application.  The information in this table does not grant a user any login privileges to a system."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            ' Returns True, whereas UserLogin returns False.
            Return True
        End Get
    End Property

#Region "Cross table Relationships"
    ''' <summary>
    ''' Relate the table to this UserReference table using the GUID
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
                                 ByVal p_TableToRelate As String, _
                                 ByVal p_GUIDFieldToRelate As String, _
                                 ByVal DeleteRule As System.Data.Rule, _
                                 ByVal UpdateRule As System.Data.Rule)
        ' A throwaway instance supplies this table's name and its GUID column name. The caller's
        ' table and column are the referencing side, as in UserLogin.CreateForeignKeyConstraints.
        Dim l_User As New UserReference
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, l_User.TableName, p_GUIDFieldToRelate, l_User.Fn(Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

    ''' <summary>
    ''' Returns a Schema Relationship based on this table's Guid field
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        ' Keys the relationship on this table's GUID column, with Email_Address as the single
        ' entry of the accompanying column array. CreateTableConstraints also keeps that column
        ' unique.
        Dim l_User As New UserReference
        Return New DBField.SchemaRelationship(l_User, Fields.GUID.ToString, New String() {Fields.Email_Address.ToString})
    End Function

#End Region


End Class
End Namespace
