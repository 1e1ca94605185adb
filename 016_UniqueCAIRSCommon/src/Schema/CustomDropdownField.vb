' Describes the table of fields that have a custom dropdown: a GUID key and a field name, each
' made unique on its own. The column list is built on first use and cached, and DBFieldItem and Fn
' look columns up by the name of a Fields member. CreateTableConstraints adds the unique
' constraints, while the foreign key from the values table is created from that side through the
' shared RelateToCustomDropdownMainGUID. Fn and the constraint methods read DBFields, so whichever
' of them runs first builds the field list.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' Provides the capability for the user to create custom dropdowns for text fields.
''' </summary>
<Serializable()> _
Public Class CustomDropdownField
#Region "Table Schema"
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Each call builds and returns a new MetaSchemaProperties, so a caller that changes it does
    ''' not affect later calls.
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
    ''' The lookup key is the enum member's name, which matches because GetFields names each DBField
    ''' with the same Fields.X.ToString.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        ' m_DbFields is set before the Add calls so that Me.DBFields sees a collection that is not
        ' Nothing and returns it, instead of calling GetFields again without end.
        m_DbFields = New DBFieldCollection
        ' ___ Primary Key and Foreign Keys
        Me.DBFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        ' Field_Name allows up to 256 characters, and CreateTableConstraints makes it unique, so
        ' each field can have only one row here.
        Me.DBFields.Add(New DBField(TableName, Fields.Field_Name.ToString, True, GetType(String), 256, DbFieldDefault.NOT_SET, Nothing, Nothing, DBField.SqlAggregateType.NOT_SET, "The field that the custom dropdown values from the CustomDropdownFieldValues table are for."))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the collection only on first access; later calls reuse the same instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    ''' <summary>
    ''' Returns the column's PermName, and prefixes TableName and a dot when IncludeTableInName is
    ''' True, so Fn(Fields.GUID, True) gives TableName.PermName.
    ''' </summary>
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
        '_____ NOTE: SEE CustomDropdownFieldValues Table
    End Sub

    ''' <summary>
    ''' Each column gets its own single-column constraint, so a duplicate GUID or a duplicate field
    ''' name is each enough to break uniqueness.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' ___ Alternate Key
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
        ' __ Alternate Key
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Field_Name, False)})
    End Sub

    ''' <summary>
    ''' Adds no indexes beyond the unique constraints.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    ''' <summary>
    ''' Relates to the custom dropdown field table. CustomDropdownMainGUID in CustomDropdownFieldValues relates to this.
    ''' </summary>
    ''' <param name="p_dsNew">dataset</param>
    ''' <param name="p_TableToRelate">table to relate</param>
    ''' <param name="p_FieldToRelate">field to relate</param>
    ''' <param name="DeleteRule">what kind of delete rule</param>
    ''' <param name="UpdateRule">what kind of update rule</param>
    Friend Shared Sub RelateToCustomDropdownMainGUID(ByVal p_dsNew As System.Data.DataSet, _
                                                     ByVal p_TableToRelate As String, _
                                                     ByVal p_FieldToRelate As String, _
                                                     Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, _
                                                     Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
        ' A temporary instance supplies this table's name and GUID column as the parent side, so
        ' callers pass only the child table and column; both rules are None when omitted.
        Dim o As New CustomDropdownField
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_FieldToRelate, o.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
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
        Field_Name
    End Enum
    Public ReadOnly Property Description() As String
        Get
            Return "Provides the capability for the user to create custom dropdowns for text fields."
        End Get
    End Property
#End Region
End Class
End Namespace
