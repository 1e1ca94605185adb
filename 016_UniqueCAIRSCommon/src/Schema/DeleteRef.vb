' Defines two related tables for recording deletions. DeleteRef holds one row per delete, with the
' user, serialized delete data, start, confirm and finish times, a status and a message.
' DeleteRefItem holds one row per affected record and is tied to its DeleteRef row through
' DeleteRefGUID. Each class builds its column list lazily on first access to DBFields, then adds a
' unique GUID constraint, foreign keys and indexes to a DataSet when the schema interfaces call
' it. DeleteRefItem reaches DeleteRef's key through the shared RelateToGUID helper, so both tables
' must be in the same DataSet before foreign keys are created.
Imports System.Collections.Generic
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Utility
Imports Unique.Meta

Namespace Schema
    Partial Public Class DeleteRef
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Tags the table with the single action class "Maintenance" and leaves every other setting
        ''' of the new MetaSchemaProperties unchanged.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProps As New Meta.DBSchema.MetaSchemaProperties
            metaProps.ActionClass.Add("Maintenance")
            Return metaProps
        End Function
        ''' <summary>
        ''' Returns a list of change items with info on what changes have been made to schema.
        ''' </summary>
        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim Changes As New List(Of ChangeSchemaItem)
            ' Lists columns that GetFields no longer produces. UserGUID, PrimaryKeys and
            ' ChildTables are reported as removed, and DeleteDate as the earlier name of
            ' DeleteStartDate, which is the only one of these names still in the field list.
            Changes.Add(ChangeSchemaItem.DeletedField("UserGUID", New DateTime(2019, 2, 12)))
            Changes.Add(ChangeSchemaItem.DeletedField("PrimaryKeys", New DateTime(2019, 3, 29)))
            Changes.Add(ChangeSchemaItem.DeletedField("ChildTables", New DateTime(2019, 3, 29)))
            Changes.Add(ChangeSchemaItem.RenamedField("DeleteDate", "DeleteStartDate", New DateTime(2019, 2, 12)))
            Return Changes
        End Function
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Builds the full column list and also stores it in m_DbFields, so calling it again
        ''' replaces the previous collection; DBFields calls it only when m_DbFields is Nothing.
        ''' Each column name is the name of the matching Fields member, which DBFieldItem and Fn
        ''' depend on when they look a column up by enum.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' The third argument is True here for GUID, UserName, DeleteStartDate and DeleteStatus
            ' and False for the other columns; in DeleteRefItem, the column whose description
            ' calls it nullable also gets False.
            m_DbFields.Add(New DBField(TableName, Fields.UserName.ToString, True, GetType(System.String), 255, DbFieldDefault.Nothing, Nothing, , , "The user that deleted this item."))
            ' Unlike UserName's 255, DeleteData has no length argument; it holds the serialized
            ' primary keys, child tables and schema, which GetChanges reports as former separate
            ' columns.
            m_DbFields.Add(New DBField(TableName, Fields.DeleteData.ToString, False, GetType(System.String), , DbFieldDefault.Nothing, Nothing, , , "Stores the serialized PrimaryKeys, ChildTables, and TableSchema"))
            m_DbFields.Add(New DBField(TableName, Fields.DeleteStartDate.ToString, True, GetType(System.DateTime), , DbFieldDefault.Nothing, Nothing, , , "When the delete started."))
            m_DbFields.Add(New DBField(TableName, Fields.DeleteConfirmDate.ToString, False, GetType(System.DateTime), , DbFieldDefault.Nothing, Nothing, , , "When delete confirmation was received."))
            m_DbFields.Add(New DBField(TableName, Fields.DeleteFinishDate.ToString, False, GetType(System.DateTime), , DbFieldDefault.Nothing, Nothing, , , "When the delete finished."))
            ' Stored as a Byte, with its dropdown values taken from the DeleteStatus enum of the
            ' DTO DeleteRef table.
            m_DbFields.Add(New DBField(TableName, Fields.DeleteStatus.ToString, True, GetType(System.Byte), , DbFieldDefault.Nothing, Nothing, , , "The status of this delete.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.DeleteRef.DeleteStatus)))
            m_DbFields.Add(New DBField(TableName, Fields.BulkDeleteGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.Nothing, Nothing, , , "The Bulk Delete GUID."))
            m_DbFields.Add(New DBField(TableName, Fields.Message.ToString, False, GetType(System.String), , DbFieldDefault.Nothing, Nothing, , , "If an error occurs, this will hold it's message."))
            ' The version stamp column comes from a shared definition rather than from a Fields
            ' name, so its name is whatever CreateField assigns.
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazily builds and caches the collection, so every later call returns the same
                ' instance until m_DbFields is reset.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Makes GUID unique in the DeleteRef table of dsNew, which must already hold a table
            ' named TableName; this is the parent column that DeleteRefItem's foreign key points
            ' at.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub
        ''' <summary>
        ''' DeleteRef references no other table, so this method and CreateIndexes add nothing.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        <Flags()> _
        Public Enum Fields
            GUID
            UserName
            DeleteData 'blob of serialized data; PK row(s), schema, child tables, child PKs
            DeleteStartDate
            DeleteConfirmDate
            DeleteFinishDate
            DeleteStatus 'status enum
            BulkDeleteGUID
            Message
            VersionStamp
        End Enum
        ''' <summary>
        ''' Looks a column up by the enum member's name; for example, Fields.UserName fetches the
        ''' column that GetFields registered as "UserName".
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the enum member's name, optionally qualified. Fn(Fields.GUID) gives "GUID", and
        ''' Fn(Fields.GUID, True) gives TableName followed by ".GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFieldName As String = WhichField.ToString
                If IncludeTableInName Then strFieldName = TableName & "." & strFieldName
                Return strFieldName
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Holds deleted record information."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        '=======================================
        'Static Helper Functions
        '=======================================
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            ' A temporary DeleteRef instance supplies the table name and the GUID column name, so
            ' callers pass only their own table and column. The result points p_TableToRelate's
            ' column at DeleteRef.GUID, using the given delete and update rules.
            Dim tblTable As New DeleteRef
            CreateForeignKey(p_dsNew, p_TableToRelate, tblTable.TableName, p_GUIDFieldToRelate, tblTable.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub
    End Class

    Partial Public Class DeleteRefItem
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' As in DeleteRef, only the "Maintenance" action class is set.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProps As New Meta.DBSchema.MetaSchemaProperties
            metaProps.ActionClass.Add("Maintenance")
            Return metaProps
        End Function
        ''' <summary>
        ''' Returns a list of change items with info on what changes have been made to schema.
        ''' </summary>
        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim Changes As New List(Of ChangeSchemaItem)
            ' RecordName is reported as a removed column and is absent from GetFields.
            Changes.Add(ChangeSchemaItem.DeletedField("RecordName", New DateTime(2019, 2, 8)))
            Return Changes
        End Function
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' DeleteRefGUID ties each item to its DeleteRef row, while RecordGUID and TableName
            ' together name the deleted record. AssociationGUID takes False in the third argument,
            ' matching its nullable description.
            m_DbFields.Add(New DBField(TableName, Fields.DeleteRefGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Nothing, , , , "Delete reference GUID."))
            m_DbFields.Add(New DBField(TableName, Fields.RecordGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Nothing, , , , "Deleted record GUID."))
            m_DbFields.Add(New DBField(TableName, Fields.AssociationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.Nothing, , , , "A nullable GUID for association records."))
            m_DbFields.Add(New DBField(TableName, Fields.TableName.ToString, True, GetType(System.String), 255, DbFieldDefault.Nothing, , , , "The table this record belongs to."))
            ' Stores a Byte whose dropdown values come from SystemDataChange.ChangeSource rather
            ' than from a delete-specific enum.
            m_DbFields.Add(New DBField(TableName, Fields.DeleteSource.ToString, True, GetType(System.Byte), , DbFieldDefault.Nothing, , , , "The source of this change.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.SystemDataChange.ChangeSource)))
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))
            ' Disconnect defaults to False, and FieldToDisconnect names a column of up to 255
            ' characters to null out when a record is disconnected.
            m_DbFields.Add(New DBField(TableName, Fields.Disconnect.ToString, True, GetType(System.Boolean), , DbFieldDefault.False, , , , "Should this record be disconnected."))
            m_DbFields.Add(New DBField(TableName, Fields.FieldToDisconnect.ToString, False, GetType(System.String), 255, DbFieldDefault.Nothing, , , , "The field to null out on disconnect."))

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links DeleteRefGUID to DeleteRef.GUID with Rule.None for both delete and update, so
            ' removing or rekeying a DeleteRef row does not ask its items to follow. Both tables
            ' must be in dsNew.
            DeleteRef.RelateToGUID(dsNew, TableName, Fn(Fields.DeleteRefGUID), Rule.None, Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Only RecordGUID is indexed, and without uniqueness, so several items may hold the
            ' same record GUID; DeleteRefGUID gets no index here.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.RecordGUID))
        End Sub

        <Flags()> _
        Public Enum Fields
            GUID
            DeleteRefGUID
            RecordGUID
            AssociationGUID
            TableName 'Typically, the TableToRelate...i.e. CustomForm
            DeleteSource 'SystemDataChange.ChangeSource enum
            VersionStamp

            'Added to mark a record to be disconnected.
            Disconnect
            FieldToDisconnect
        End Enum
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFieldName As String = WhichField.ToString
                ' Here TableName is this class's table-name property, not the Fields.TableName
                ' column, so a qualified name is the table name followed by "." and the field
                ' name.
                If IncludeTableInName Then strFieldName = TableName & "." & strFieldName
                Return strFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Contains deleted record information related to the DeleteRef table."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class
End Namespace
