' Defines the table schema for the matching criteria of a match pattern line. Each row gives a
' search type, a value to match, how that value is translated, an optional position and mask, and
' a sort order. GetFields builds the columns and DBFields caches them. The constraint, foreign key
' and index routines then address the DataSet table by TableName and name its columns through Fn.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class MatchPatternLineCriteria
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Unlike the two MatchSource-tagged schemas alongside it, this one adds the action class
    ''' "Switch".
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retval = New MetaSchemaProperties
        retval.ActionClass.Add("Switch")
        Return retval
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#Region "DBFields"
    ''' <summary>
    ''' Columns are added in a different order from the Fields enum: Value_Translation_Type comes
    ''' before Match_Field_Mask. Only names link the two, since lookups go through ToString, so
    ''' reordering either side changes nothing while renaming a member renames the column.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid),, DbFieldDefault.NewGuid, Nothing,,,,,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.MatchPatternLineGUID.ToString, True, GetType(Guid),,, Nothing,,,
                                   "The line that this condition relates to.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Match_Position.ToString, False, GetType(Integer),,, Nothing,,,
                                   "If specified, the position within the line.  If not specified, the entire line will be searched based on the search type.",,,,,))
        ' Match_Search_Type gets a size argument of 25 rather than the 255 used for text columns
        ' in the sibling schemas.
        m_DbFields.Add(New DBField(TableName, Fields.Match_Search_Type.ToString, True, GetType(String), 25,, Nothing,,,
                                   "The type of search, such as Equals or Contains.",,,,,))
        ' Match_Value and Match_Field_Mask are String columns passed no size argument.
        m_DbFields.Add(New DBField(TableName, Fields.Match_Value.ToString, True, GetType(String),,, Nothing,,,
                                   "The text to match.",,,,,))
        ' Value_Translation_Type is the only column given a DropdownManagerClass, built from the
        ' MatchSource.TranslationType enum type, so its choices are that enum's members.
        m_DbFields.Add(New DBField(TableName, Fields.Value_Translation_Type.ToString, True, GetType(Byte),,, Nothing,,,
                                    "The type of value being matched, such as Text, ASCII Decimal Code, ASCII Hex Code, or any other type defined in the enum.",,
                                    New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.MatchSource.TranslationType)),,,))
        m_DbFields.Add(New DBField(TableName, Fields.Match_Field_Mask.ToString, False, GetType(String),,, Nothing,,,
                                   "The optional match mask for this field, applied before matching.  Masks can include the UCE pattern masks or CAIRS masks.  Any mask that does not begin with a CAIRS mask prefix will be processed as a UCE mask.",,,,,))
        m_DbFields.Add(New DBField(TableName, Fields.Match_Sort_Order.ToString, True, GetType(Integer),,, Nothing,,,
                                    "The order in which the criteria are displayed, lowest to highest.  Also determines the order in which the system processes the matching criteria.",,,,,))

        Return m_DbFields
    End Function
    ''' <summary>
    ''' Determines which fields will be loaded into the database class
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the collection on first access and hands back the cached instance on later
            ' reads.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

#Region "Constraints"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Relates each criterion to its MatchPatternLine row by GUID, with Rule.Cascade for both
        ' rule arguments.
        MatchPatternLine.RelateToGUID(dsNew, TableName, Fn(MatchPatternLineCriteria.Fields.MatchPatternLineGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' A single index on the line GUID; unlike MatchPatternField, the sort order column is not
        ' part of it.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.MatchPatternLineGUID)})
    End Sub
#End Region

    Public Enum Fields
        GUID
        MatchPatternLineGUID
        Match_Position
        Match_Search_Type
        Match_Value
        Match_Field_Mask
        Value_Translation_Type
        Match_Sort_Order
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the bare column name unless IncludeTableInName is True, e.g.
            ' Fields.Match_Value gives "Match_Value" or TableName followed by ".Match_Value".
            Dim retval = WhichField.ToString
            If IncludeTableInName Then retval = TableName & "." & retval
            Return retval
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "The matching criteria for the related line.  If no matching criteria is specified for a line, the line will only be used if there is a line number specified."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
