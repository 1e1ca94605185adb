' Defines the table that stores, for each logged change, which field changed with its old and new
' values, plus the keys, indexes and foreign keys deployed for it. Columns are built on first
' access to DBFields and cached, and DBFieldItem, Fn and SQLJoin all resolve names through that
' cache. At deployment the schema routines receive the DataSet being built: CreateTableConstraints
' adds the indexes and CreateForeignKeyConstraints adds the links to the activity log, field
' customization and primary record tables.
Imports Unique.Utilities.ADOMod
Imports System.Data.SqlTypes
Imports Unique.Utilities

Imports System.Data

Namespace Schema
    Partial Public Class UserActivityLogFieldDetail
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' DBFieldItem finds columns by each member's ToString text, so these names must match the
        ''' names GetFields gives the columns.
        ''' </summary>
        Public Enum Fields
            GUID

            UserActivityLogGUID
            UserActivityLogPrimaryRecordGUID
            RecordGUID

            FieldCustomizationGUID
            Old_Value
            New_Value
            Old_Object
        End Enum

#Region " Table Level Functions "

        ''' <summary>
        ''' Returns a new object on each call, marked as a system table with "Users" added to its
        ''' ActionClass list.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            GetMetaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            With GetMetaProperties
                .IsSystemTable = True
                .ActionClass.Add("Users")
            End With

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Looks a column up by the enum member's text; the first call makes DBFields build the
        ''' collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property


        ''' <summary>
        ''' Builds the columns in order, naming each by its enum text; the two log link columns also
        ''' carry a SchemaRelationship taken from the related table's shared helper.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection()

            m_DbFields.Add(New Utilities.DBField(TableName, _
                Fields.GUID.ToString(), True, GetType(Guid)))

            ' Required link to the parent log row; the foreign key itself is added later, in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New Utilities.DBField(TableName, _
                        Fields.UserActivityLogGUID.ToString(), True, GetType(Guid), , DbFieldDefault.EMPTYSTRING, UserActivityLog.GUIDRelationship, , , "Link to User Activity Log record."))

            ' Desc: made this field nullable because we really don't need it. Only one of the two ID fields will have data for a given record. 
            m_DbFields.Add(New Utilities.DBField(TableName, _
               Fields.UserActivityLogPrimaryRecordGUID.ToString(), False, GetType(Guid), , DbFieldDefault.EMPTYSTRING _
               , UserActivityLogPrimaryRecord.GUIDRelationship, , , "Link to User Activity Log Primary Record. This will be NULL for secondary tables, " _
               & "which have multiple rows in primary table."))

            'Desc: This is the GUID of record belonging to table indicated in Table_Name field
            ' required for rollbacking
            m_DbFields.Add(New Utilities.DBField(TableName, _
                    Fields.RecordGUID.ToString(), False, GetType(Guid), , DbFieldDefault.EMPTYSTRING, , , , "This is the GUID of record belonging to table indicated in Table_Name field, required for rollbacking."))

            m_DbFields.Add(New Utilities.DBField(TableName, _
                        Fields.FieldCustomizationGUID.ToString(), True, GetType(Guid), , DbFieldDefault.EMPTYSTRING, , , , "Reference to Field Customization table which containst the table name, field name and caption."))

            ' Desc: change field size to nvarchar(max)
            m_DbFields.Add(New Utilities.DBField(TableName, _
                Fields.Old_Value.ToString(), False, GetType(String), , DbFieldDefault.EMPTYSTRING _
                , , , , "The original value of the field."))

            ' Desc: change field size to nvarchar(max)
            m_DbFields.Add(New Utilities.DBField(TableName, _
                Fields.New_Value.ToString(), False, GetType(String), , DbFieldDefault.EMPTYSTRING _
                , , , , "The new value of the field."))

            m_DbFields.Add(New Utilities.DBField(TableName, _
                    Fields.Old_Object.ToString(), False, GetType(SqlBinary), , DbFieldDefault.EMPTYSTRING, , , , "The original object stored as byte stream, so that it can be reused while rollbacking."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the columns once and then returns the same cached collection, so changes made to
        ''' it last for this instance.
        ''' </summary>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the column's PermName rather than the enum text, so it always goes through
        ''' DBFieldItem and the cached columns; with IncludeTableInName it puts TableName and a dot
        ''' in front.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            SQLJoin = Fn(WhichField, True) & [Operator] & Value

        End Function

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Keeps the default delete and update rules of UserActivityLog for the link to the
            ' parent log.
            UserActivityLog.RelateToLogGUID(dsNew, Me.TableName, Fn(Fields.UserActivityLogGUID))
            ' Rule.None for both, so deleting or changing a field customization row takes no
            ' action on these rows.
            Schema.FieldCustomization.RelateToFieldCustomizationGUID(dsNew, Me.TableName, Fn(Fields.FieldCustomizationGUID), Rule.None, Rule.None)
            ' Passes Rule.None instead of RelateToLogGUID's Cascade delete default, so deleting a
            ' primary record leaves these rows in place.
            Schema.UserActivityLogPrimaryRecord.RelateToLogGUID(dsNew, Me.TableName, Fn(Fields.UserActivityLogPrimaryRecordGUID), Rule.None, Rule.None)
        End Sub


        ''' <summary>
        ''' Adds a non-unique index on the log link, then a unique clustered constraint on GUID,
        ''' both in the UserLogs file group; only the GUID constraint asks for clustering, because a
        ''' table holds only one clustered index.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints


            ' Desc: index on UserActivityLogGUID
            Dim letheArguments As New BuildIndexArgs
            With letheArguments
                .Table = dsNew.Tables(TableName)
                .SetFieldsToIndex(Fn(Fields.UserActivityLogGUID))
                .ClusterOption = ClusterType.NotSpecified
                .FileGroup = "UserLogs"

            End With
            ADOMod.CreateIndexNonUnique(letheArguments)

            ' Desc clustered index on GUID
            Dim letheArgs As New BuildConstraintArgs
            With letheArgs
                .Table = dsNew.Tables(TableName)
                .SetFieldsToIndex(Fn(Fields.GUID))
                .ClusteringOption = ClusterType.Clustered
                .FileGroup = "UserLogs"

            End With
            ADOMod.CreateUNIQUEConstraint(letheArgs)

        End Sub


        ''' <summary>
        ''' Adds nothing; the log link index is built in CreateTableConstraints instead.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Contains the field data corresponding to the User Activity Log table."
            End Get
        End Property

#End Region


    End Class
End Namespace
