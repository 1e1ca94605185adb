' Defines the table schema for disjointed-record links. Each row ties a parent match pattern to a
' child match pattern under one match source, either through a pair of named table fields or
' through start positions and a shared length in raw data. GetFields builds the column list and
' DBFields caches it. The constraint, foreign key and index routines then find the DataSet table
' by TableName and name its columns through Fn. Every column name is the ToString text of a Fields
' member, so the enum and the added columns stay linked only by name.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class MatchDisjointedRecord
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Tags the schema with the single action class name "MatchSource"; a new MetaSchemaProperties
    ''' is built on every call.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retval = New MetaSchemaProperties
        retval.ActionClass.Add("MatchSource")
        Return retval
    End Function

    ''' <summary>
    ''' Returns TblName, which every column definition, constraint and index in this class uses to
    ''' find or name its table.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#Region "DBFields"
    ''' <summary>
    ''' Rebuilds the column collection from scratch and also stores it in m_DbFields, so a second
    ''' call discards the earlier collection; DBFields calls it only while that field is Nothing.
    ''' Each column name is a Fields member converted with ToString, e.g. Fields.Data_Length becomes
    ''' "Data_Length".
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' GUID is the only column here given DbFieldDefault.NewGuid, and the unique constraint in
        ' CreateTableConstraints expects it to differ per row.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid),, DbFieldDefault.NewGuid, Nothing,,,,,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.MatchSourceGUID.ToString, True, GetType(Guid),,, Nothing,,,
                                    "Relates to the match source this disjointed record is connected to.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.ParentMatchPatternGUID.ToString, True, GetType(Guid),,, Nothing,,,
                                   "The parent match pattern.  The related data must be collected before the child data.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Parent_Table_Name.ToString, False, GetType(String), 255,, Nothing,,,
                                   "If linking fields, table must also be provided.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Parent_Field_Name.ToString, False, GetType(String), 255,, Nothing,,,
                                   "If linking by field, both field name and table name must be provided.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.ChildMatchPatternGUID.ToString, True, GetType(Guid),,, Nothing,,,
                                   "The child match pattern.  The related data must be collected before the child data.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Child_Table_Name.ToString, False, GetType(String), 255,, Nothing,,,
                                   "If linking fields, table must also be provided.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Child_Field_Name.ToString, False, GetType(String), 255,, Nothing,,,
                                   "If linking by field, both field name and table name must be provided.",,,,,))
        ' Field_Link_Type is stored as a Byte and is the only column besides GUID that is given a
        ' DbFieldDefault value.
        m_DbFields.Add(New DBField(TableName, Fields.Field_Link_Type.ToString, True, GetType(Byte),, DbFieldDefault.Zero, Nothing,,,
                                   "Determines how the disjointed data is linked when linking by field.  Either the fields must be matched, or the parent field value fills the child value and a match is not required.",,,,,))
        ' Parent_Start_Position, Child_Start_Position and Data_Length are the Integer columns for
        ' position-based linking; the table and field name columns above serve field-based linking
        ' instead.
        m_DbFields.Add(New DBField(TableName, Fields.Parent_Start_Position.ToString, False, GetType(Integer),,, Nothing,,,
                                   "If data is linked through matching raw data, this is the position in the parent raw data.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Child_Start_Position.ToString, False, GetType(Integer),,, Nothing,,,
                                   "If data is linked through matching raw data, this is the position in the child raw data.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Data_Length.ToString, False, GetType(Integer),,, Nothing,,,
                                    "If data is linked by position, this is the length of both the parent and child data.",,,,,))
        ' Match_Sort_Order is the only ordering column; its description makes lower values both
        ' display and process first.
        m_DbFields.Add(New DBField(TableName, Fields.Match_Sort_Order.ToString, True, GetType(Integer),,, Nothing,,,
                                   "The order in which the disjointed record associations are displayed, lowest to highest.  Also determines the order in which the system processes the disjointed record associations.",,,,,))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Determines which fields will be loaded into the database class
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the collection on first access and returns the cached instance afterward, so
            ' every caller shares one DBFieldCollection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

#Region "Constraints"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Both constraints need dsNew to already hold a table named TableName, since they index
        ' dsNew.Tables by it. The second constraint lets one parent and child pattern pair repeat
        ' only when the field names or start positions differ; for example, two rows for one pair
        ' with Parent_Start_Position 1 and 10 can coexist.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ParentMatchPatternGUID), Fn(Fields.ChildMatchPatternGUID),
                                                                             Fn(Fields.Parent_Field_Name), Fn(Fields.Child_Field_Name),
                                                                             Fn(Fields.Parent_Start_Position), Fn(Fields.Child_Start_Position)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Ties MatchSourceGUID to the match source's GUID through MatchSource.RelateToGUID,
        ' passing Rule.Cascade for both rule arguments, so changes to a match source row carry
        ' through to its disjointed records.
        MatchSource.RelateToGUID(dsNew, TableName, Fn(Fields.MatchSourceGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Three separate single-column non-unique indexes give lookups by match source, by parent
        ' pattern and by child pattern an index each.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.MatchSourceGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ParentMatchPatternGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ChildMatchPatternGUID)})
    End Sub
#End Region

    Public Enum Fields
        GUID
        MatchSourceGUID
        ParentMatchPatternGUID
        Parent_Table_Name
        Parent_Field_Name
        ChildMatchPatternGUID
        Child_Table_Name
        Child_Field_Name
        Field_Link_Type
        Parent_Start_Position
        Child_Start_Position
        Data_Length
        Match_Sort_Order
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks the column up by its enum name, which works because GetFields named every
            ' column with the same ToString conversion.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the bare column name by default; with IncludeTableInName set it prefixes TableName
    ''' and a dot, e.g. Fields.GUID with True yields TableName followed by ".GUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim retval = WhichField.ToString
            If IncludeTableInName Then retval = TableName & "." & retval
            Return retval
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "When matching records, provides a way to link child data that is collected after parent data is collected."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
