' Defines the circuit-type lookup table for the schema framework: its field list, a unique
' constraint on each of its two columns, and helpers that let other tables point a GUID column at
' it. DBFields builds the field collection once and caches it in m_DbFields. DBFieldItem and Fn
' look entries up by enum member name, and SQLJoin and the shared relationship helpers build on
' Fn. CreateTableConstraints expects dsNew to already hold a table named TableName.
Imports Unique.Utilities
Imports Unique.Meta


Namespace Schema

    Partial Public Class CircuitType
        Implements IClsDatabaseSchema, IClsDataDefinition
        ''' <summary>
        ''' Puts the table in the "Circuit" action class and lists Circuit_Type as the column switch
        ''' sync needs, resolved through Fn to its PermName.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oProps As New DBSchema.MetaSchemaProperties
            oProps.ActionClass.Add("Circuit")
            oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Circuit_Type))
            Return oProps
        End Function
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection holding GUID and Circuit_Type.
        ''' Circuit_Type_Name from the enum is not added, so it is not a key here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, 0))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Type.ToString, True, GetType(String), 50, 2, , , , "Allows the Alternate Name to be put into the system."))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' On the first read this calls GetFields, and later reads reuse the cached
                ' collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) _
            Implements IClsDatabaseSchema.CreateTableConstraints
            ' Both columns are made unique, so neither a circuit-type value nor a GUID may repeat
            ' in the DataSet table.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Circuit_Type))
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) _
            Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'None
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'None
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                ' The lookup key is the enum member's name, so Fields.GUID looks up "GUID".
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.Circuit_Type, True) returns TableName, a dot, and then
                ' that field's PermName.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' No spaces are added, so callers must include them. With Operator " = " and Value
            ' "'X'", the result is the qualified column name followed by " = 'X'".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Friend Shared Sub RelateToCircuitTypeGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)
            ' A temporary instance supplies TableName and Fn, which are instance members.
            Dim ITCType As New CircuitType

            ' Creates a foreign key from p_TableToRelate.p_FieldToRelate to this table's GUID
            ' column.
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ITCType.TableName, p_FieldToRelate, ITCType.Fn(CircuitType.Fields.GUID))
        End Sub
        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            Dim ITCType As New CircuitType()
            ' Pairs the GUID key column with Circuit_Type as the related field name.
            GUIDRelationship = New Unique.Utilities.DBField.SchemaRelationship(ITCType, CircuitType.Fields.GUID.ToString, New String() {CircuitType.Fields.Circuit_Type.ToString})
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
            Circuit_Type
            GUID
            Circuit_Type_Name
        End Enum
    End Class
End Namespace
