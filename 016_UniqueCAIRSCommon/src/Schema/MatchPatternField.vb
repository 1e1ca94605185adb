' Defines the table schema for match pattern fields. Each row maps a slice of matched data on one
' match pattern line to a destination table and field, with an optional mask, default value and
' combine option. GetFields builds the columns and DBFields caches them. The constraint, foreign
' key and index routines then find the table in a DataSet by TableName and name columns through
' Fn, which turns Fields members into strings. Because names come from the enum, renaming a member
' renames the column everywhere it is used.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class MatchPatternField
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Gives the same action class tag as the disjointed-record schema: a fresh
    ''' MetaSchemaProperties with "MatchSource" added.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retval = New MetaSchemaProperties
        retval.ActionClass.Add("MatchSource")
        Return retval
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#Region "DBFields"
    ''' <summary>
    ''' Builds and stores a new collection on each call, adding columns in the same order as the
    ''' Fields enum; each name is the member's ToString text.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid),, DbFieldDefault.NewGuid, Nothing,,,,,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.MatchPatternLineGUID.ToString, True, GetType(Guid),,, Nothing,,,
                                   "The line that this condition relates to.",,,,,))
        ' Fields.TableName here is the enum member, not the property: it yields the column name
        ' "TableName", while the first argument is the TableName property returning TblName.
        m_DbFields.Add(New DBField(TableName, Fields.TableName.ToString, True, GetType(String), 255,, Nothing,,,
                                   "The table containing this field.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.FieldName.ToString, True, GetType(String), 255,, Nothing,,,
                                   "The field used as a match destination for collected and matched data.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Field_Start_Position.ToString, False, GetType(Integer),,, Nothing,,,
                                   "The position in the data.  For delimited data this is the element number.  If unspecified, the field will not be matched.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Data_Length.ToString, False, GetType(Integer),,, Nothing,,,
                                   "The length of data.  If unspecified, match to the end of the text at the specified position for delimited or xml data and to the end of the line for fixed position data.",,,,,))
        ' Field_Mask is the one String column in this table passed no 255 size argument, unlike
        ' the other text columns.
        m_DbFields.Add(New DBField(TableName, Fields.Field_Mask.ToString, False, GetType(String),,, Nothing,,,
                                   "The mask for this field.  Masks can include the UCE-style masks or the CAIRS masks.  Any mask that does not begin with a CAIRS mask prefix will be processed as a UCE mask.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Field_Default_Value.ToString, False, GetType(String), 255,, Nothing,,,
                                   "The default value for a field, if not matched to data.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Field_Combine_Option.ToString, False, GetType(String), 255,, Nothing,,,
                                   "If specified, the value for this entry is combined with the next entry.  The table and field names must match.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Field_Sort_Order.ToString, True, GetType(Integer),,, Nothing,,,
                                   "The order in which the fields are displayed, lowest to highest.",,,,,))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Determines which fields will be loaded into the database class
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the collection on first access and returns the same cached instance after
            ' that.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

#Region "Constraints"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique here, so two rows on the same line may point at the same table and
        ' field.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Links MatchPatternLineGUID to MatchPatternLine through RelateToGUID, with Rule.Cascade
        ' for both rule arguments, so field rows follow changes to their line.
        MatchPatternLine.RelateToGUID(dsNew, TableName, Fn(MatchPatternField.Fields.MatchPatternLineGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' A composite index on the line GUID and then Field_Sort_Order covers fetching one line's
        ' fields and ordering them by sort order.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.MatchPatternLineGUID), Fn(Fields.Field_Sort_Order)})
    End Sub
#End Region

    Public Enum Fields
        GUID
        MatchPatternLineGUID
        TableName
        FieldName
        Field_Start_Position
        Data_Length
        Field_Mask
        Field_Default_Value
        Field_Combine_Option
        Field_Sort_Order
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Without the flag, Fields.FieldName gives "FieldName"; with it, the result is TableName
    ''' followed by ".FieldName".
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
            Return "Field associations for match patterns.  Associations must be related to a match pattern line."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
