' Describes the table of entries for a custom dropdown: each row has its own GUID, the GUID of the
' dropdown field it belongs to, the text shown, notes and a sort number. The column list is built
' on first use and looked up by Fields member name. The schema methods use it to add a unique GUID
' constraint, a cascading foreign key to CustomDropdownField through that class's shared helper,
' and a non-unique index for reading one dropdown's entries.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' Provides the values that are entered for a custom dropdown.
''' </summary>
<Serializable()> _
Public Class CustomDropdownFieldValues
#Region "Table Schema"
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Each call returns a new MetaSchemaProperties with the same action class as the dropdown
    ''' field table.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As New MetaSchemaProperties
        props.ActionClass.Add("FieldCustomization")
        Return props
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Works only because GetFields names each DBField with the matching Fields member's ToString.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        ' Assigned first so the Me.DBFields calls below return this collection rather than calling
        ' GetFields again.
        m_DbFields = New DBFieldCollection
        ' ___ Primary Key and Foreign Keys
        Me.DBFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        ' The length argument is left out for this Guid column; CreateForeignKeyConstraints links
        ' it to the GUID of CustomDropdownField.
        Me.DBFields.Add(New DBField(TableName, Fields.CustomDropdownMainGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NOT_SET, Nothing, Nothing, DBField.SqlAggregateType.NOT_SET, "Relates to the field that the dropdown value relates to."))
        ' Value allows up to 250 characters; only GUID is made unique, so the same value may
        ' appear more than once under one dropdown as far as these constraints go.
        Me.DBFields.Add(New DBField(TableName, Fields.Value.ToString, True, GetType(String), 250, DbFieldDefault.NOT_SET, Nothing, Nothing, DBField.SqlAggregateType.NOT_SET, "The value that the user selects in the dropdown."))
        Me.DBFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), , DbFieldDefault.NOT_SET, Nothing, Nothing, DBField.SqlAggregateType.NOT_SET, "Additional notes to show the user when the dropdown is opened."))
        ' Sort is an Integer, so ordering is numeric: 2 comes before 10, which a text column would
        ' reverse.
        Me.DBFields.Add(New DBField(TableName, Fields.Sort.ToString, False, GetType(Integer), , DbFieldDefault.NOT_SET, Nothing, Nothing, DBField.SqlAggregateType.NOT_SET, "Provides the ability to control the sort order of items in the dropdown."))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Name As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Name = TableName & "." & Name
            End If
            Return Name
        End Get
    End Property
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes Cascade for both delete and update in place of the helper's None defaults, so
        ' removing or rekeying a dropdown field carries through to its values.
        CustomDropdownField.RelateToCustomDropdownMainGUID(dsNew, TableName, Fn(Fields.CustomDropdownMainGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' ___ Alternate Key
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Column order is CustomDropdownMainGUID, then Sort, then Value, matching a read of one
        ' dropdown's entries in sort order with Value breaking ties; the index is non-unique, so
        ' repeated triples are allowed.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CustomDropdownMainGUID), Fn(Fields.Sort), Fn(Fields.Value)})
    End Sub

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            ' Always False for this table.
            Return False
        End Get
    End Property
    Private m_DbFields As DBFieldCollection
    Public Enum Fields
        GUID
        CustomDropdownMainGUID
        Value
        Notes
        Sort
    End Enum
    Public ReadOnly Property Description() As String
        Get
            Return "Provides the values that are entered for a custom dropdown."
        End Get
    End Property
#End Region

End Class
End Namespace
