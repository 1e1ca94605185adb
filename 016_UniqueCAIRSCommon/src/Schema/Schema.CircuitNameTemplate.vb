Option Explicit On
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.ADOMod

Namespace Schema
''' <summary>
''' Defines the structure of the circuit name template table
''' </summary>
Partial Public Class CircuitNameTemplate
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim retval As New MetaSchemaProperties
        retval.ActionClass.Add("Circuit")
        Return retval
    End Function

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Defines fields that exist in the circuit name template table
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' This always starts a new collection and replaces whatever m_DbFields held, so calling it
        ' again discards the cached one.
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, [Fields].GUID.ToString, True, GetType(System.Guid), _
                                        0, Unique.Utilities.DbFieldDefault.isGUID, , , _
                                        , ""))
        ' The template name is capped at 50 characters, and the prefix and suffix at 10 each.
        m_DbFields.Add(New DBField(TableName, [Fields].Circuit_Name.ToString, True, GetType(System.String), _
                                        50, Unique.Utilities.DbFieldDefault.isString, , , _
                                        , "Unique name for template."))
        m_DbFields.Add(New DBField(TableName, [Fields].Circuit_Name_Prefix.ToString, True, GetType(System.String), _
                                        10, Unique.Utilities.DbFieldDefault.isString, , , _
                                        , "Fixed string to start each circuit name."))
        m_DbFields.Add(New DBField(TableName, [Fields].Circuit_Name_Starting_Number.ToString, True, GetType(System.Int32), _
                                        0, Unique.Utilities.DbFieldDefault.isZero))
        m_DbFields.Add(New DBField(TableName, [Fields].Circuit_Name_Ending_Number.ToString, True, GetType(System.Int32), _
                                        0, Unique.Utilities.DbFieldDefault.isNine))
        m_DbFields.Add(New DBField(TableName, [Fields].Circuit_Name_Suffix.ToString, False, GetType(System.String), _
                                        10, Unique.Utilities.DbFieldDefault.isString, , , _
                                        , "Optional fixed string to end each circuit name."))
        m_DbFields.Add(New DBField(TableName, [Fields].Circuit_Name_Last_Number_Used.ToString, False, GetType(System.Int32), _
                                        0, Unique.Utilities.DbFieldDefault.isZero))

        Return m_DbFields

    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The collection is built once on first access, then cached. Later calls return the
            ' same collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    ''' <summary>
    ''' Creates constraints on table
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Each column gets its own constraint, so name and GUID must each be unique by themselves,
        ' not just as a pair. The table must already exist in dsNew under TableName.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn([Fields].Circuit_Name)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn([Fields].GUID)})
    End Sub
    ''' <summary>
    ''' Creates constraints involving other tables
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub
    ''' <summary>
    ''' Creates indexes on table
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    ''' <summary>
    ''' Returns a field object, from enumerator 
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As Unique.Utilities.DBField
        Get
            ' Lookup is by the enum member's name, so every Fields member must match a name added
            ' in GetFields. A member with no matching field makes this lookup fail.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Return the 'PermName' used for the column name in the database for the given field
    ''' </summary>
    ''' <param name="WhichField">Which field from the enumerator to return </param>
    ''' <param name="IncludeTableInName">Optional, False by default, if True includes table name, eg table.column </param>
    ''' <remarks>Throws exception if enumerator value is not in database list</remarks>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            ' This goes through the default property, so the name returned is PermName, not the
            ' enum member's name.
            Dim retval As String = Me(WhichField).PermName
            ' For example, table T and column C give "T.C".
            If IncludeTableInName Then retval = TableName & "." & retval
            Return retval
        End Get
    End Property
    ''' <summary>
    ''' SQL Join, typically in a where clause, of a field to a value
    ''' </summary>
    ''' <param name="WhichField">Which field to check</param>
    ''' <param name="Operator">Operator, eg "=" or " like "</param>
    ''' <param name="Value">Value</param>
    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' No spaces or quoting are added. Operator must carry its own padding, and Value must
        ' already be valid SQL. For example, "=" and "'ABC'" give the qualified column followed
        ' directly by ='ABC'.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
        Dim rel As New CircuitNameTemplate
        Return New Unique.Utilities.DBField.SchemaRelationship(rel, Fields.GUID.ToString, New String() {Fields.Circuit_Name.ToString})
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property

    Public Enum Fields
        GUID
        Circuit_Name
        Circuit_Name_Prefix
        Circuit_Name_Starting_Number
        Circuit_Name_Ending_Number
        Circuit_Name_Suffix
        Circuit_Name_Last_Number_Used
        NumberLength
        NumberUsed
        Prefix
        Suffix
        AutoCircuitNameTemplateGuid
        TemplateName
    End Enum
End Class

End Namespace
