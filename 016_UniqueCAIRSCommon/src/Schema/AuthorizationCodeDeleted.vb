' Describes the table that keeps authorization codes after deletion: its columns, sizes and
' relationships, the action classes it belongs to, and a unique constraint on GUID. The column
' definitions are built once into a shared collection the first time DBFields is read. The default
' indexer and Fn both turn a Fields member into a column name through its enum text, so each
' column's name must match its enum member exactly. Fn and SQLJoin produce column names and join
' fragments for SQL, optionally prefixed with the table name. CreateTableConstraints expects a
' DataSet that already contains a table under TableName.
Imports Unique.Meta.DBSchema.MetaSchemaProperties
Imports Unique.Utilities

Namespace Schema
    Partial Public Class AuthorizationCodeDeleted
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Returns a new properties object on each call, carrying the two action class names
        ''' BillingAccount and AuthorizationCodes, so a caller can change it without affecting later
        ''' calls.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim prop = New Meta.DBSchema.MetaSchemaProperties()
            prop.ActionClass.Add("BillingAccount")
            prop.ActionClass.Add("AuthorizationCodes")
            Return prop
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the column list in the same order as the Fields enum, stores it in m_DbFields and
        ''' returns it; calling it again replaces the cached collection. The third argument is True
        ''' only for GUID, Authorization_Code, User_Name and Delete_Date. String columns pass a
        ''' size, such as 16 for Authorization_Code, while Integer, DateTime and Boolean columns
        ''' pass Nothing for the size.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection()

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Authorization_Code.ToString, True, GetType(String), 16, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Provides the Authorization Code relating to the Billing Account"))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Name.ToString, False, GetType(String), 25, DbFieldDefault.Null, Nothing, Nothing, Nothing, "The switch where this auth code can be used."))
            m_DbFields.Add(New DBField(TableName, Fields.Account_Number.ToString, False, GetType(String), 70, DbFieldDefault.Null, Nothing, Nothing, Nothing, "The billing account that pays for the charges incurred by this auth code."))
            m_DbFields.Add(New DBField(TableName, Fields.Organization.ToString, False, GetType(String), 60, DbFieldDefault.Null, Nothing, Nothing, Nothing, "The authorization code organization."))
            m_DbFields.Add(New DBField(TableName, Fields.Subscriber.ToString, False, GetType(String), 100, DbFieldDefault.Null, Nothing, Nothing, Nothing, "The subscriber who owns this account"))
            ' The two name columns link through the ClassOfServiceName and ClassOfRestrictionName
            ' relationships. The two switch columns below link through SwitchClassOfService and
            ' SwitchClassOfRestriction, each called with an empty string argument.
            m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Service_Name.ToString, False, GetType(String), 50, DbFieldDefault.Null, ClassOfServiceName.GUIDRelationship(), Nothing, Nothing, "The number of months before this auth code can be reused."))
            m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Restriction_Name.ToString, False, GetType(String), 50, DbFieldDefault.Null, ClassOfRestrictionName.GUIDRelationship(), Nothing, Nothing, "The number of months before this auth code can be reused."))
            m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Service.ToString, False, GetType(String), 50, DbFieldDefault.Null, SwitchClassOfService.GUIDRelationship(""), Nothing, Nothing, ""))
            m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Restriction.ToString, False, GetType(String), 50, DbFieldDefault.Null, SwitchClassOfRestriction.GUIDRelationship(""), Nothing, Nothing, "The number of months before this auth code can be reused."))
            m_DbFields.Add(New DBField(TableName, Fields.Months_Before_Reuse.ToString, False, GetType(Integer), Nothing, DbFieldDefault.Null, Nothing, Nothing, Nothing, "The number of months before this auth code can be reused."))
            m_DbFields.Add(New DBField(TableName, Fields.Expiration_Date.ToString, False, GetType(DateTime), Nothing, DbFieldDefault.Null, Nothing, Nothing, Nothing, "The expiration date."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_1.ToString, False, GetType(String), 100, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Provides the miscellaneous stuff 1"))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_2.ToString, False, GetType(String), 100, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Provides the miscellaneous stuff 2"))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_3.ToString, False, GetType(String), 100, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Provides the miscellaneous stuff 3"))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_4.ToString, False, GetType(String), 100, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Provides the miscellaneous stuff 4"))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_5.ToString, False, GetType(String), 100, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Provides the miscellaneous stuff 5"))
            m_DbFields.Add(New DBField(TableName, Fields.Sent_To_Switch.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Determines whether or not this Auth Code has been assigned to a Switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Withdraw_From_Switch.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Determines whether or not this Auth Code has been withdraw from the Switch."))

            ' User_Name and Delete_Date record, per their descriptions, who deleted the code and
            ' when.
            m_DbFields.Add(New DBField(TableName, Fields.User_Name.ToString, True, GetType(String), 50, DbFieldDefault.Null, Nothing, Nothing, Nothing, "User responsible for deleting authorization code"))
            m_DbFields.Add(New DBField(TableName, Fields.Delete_Date.ToString, True, GetType(DateTime), Nothing, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Date the authorization code was deleted."))

            Return m_DbFields
        End Function


        ''' <summary>
        ''' Builds the columns on the first read and returns the same cached collection afterwards,
        ''' so DBFieldItem and every other reader share one instance.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Marks the GUID column unique in the DataSet table named TableName. Fn is called
            ' without the table prefix, so the column is looked up as plain GUID.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' No foreign key or index is created for this table; both of these members have empty
        ''' bodies.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Looks up the column by the enum member's text. For example, Fields.Expiration_Date finds
        ''' the DBField named Expiration_Date, and the first such lookup triggers the build through
        ''' DBFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum text as the column name. For example, Fn(Fields.Delete_Date) gives
        ''' Delete_Date, and Fn(Fields.Delete_Date, True) gives TblName followed by .Delete_Date.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Value is appended as given, so it must already be a column name or a quoted literal.
            ' Fn(Fields.GUID, True) with Operator "=" and Value "x.GUID" gives TblName & ".GUID=x.GUID".
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Storage for authorization codes after they are deleted"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Member names double as column names through ToString, and their order matches GetFields.
        ''' Renaming a member therefore renames the column it maps to, and adding a member needs a
        ''' matching DBField in GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            Authorization_Code
            Switch_Name
            Account_Number
            Organization
            Subscriber
            Class_Of_Service_Name
            Class_Of_Restriction_Name
            Class_Of_Service
            Class_Of_Restriction
            Months_Before_Reuse
            Expiration_Date
            Miscellaneous_1
            Miscellaneous_2
            Miscellaneous_3
            Miscellaneous_4
            Miscellaneous_5
            Sent_To_Switch
            Withdraw_From_Switch
            User_Name
            Delete_Date
        End Enum
    End Class

End Namespace
