' Defines the schema of a table that stores alternate names for circuits, keyed by its own GUID
' and linked to a parent circuit through CircuitGUID. The field list is built on first access to
' DBFields. DBFieldItem and Fn then resolve enum members to stored column names for the
' constraint, index, sync and join code. The three Create methods act on a DataSet that must
' already hold a table named TableName. They add the unique constraints, the cascading link to
' circuits and an index on CircuitGUID.
Imports Unique.Utilities
Imports Unique.Cairs
Imports Unique.Meta

Namespace Schema

    Partial Public Class CircuitAlternateName
        Implements IClsDatabaseSchema, IClsDataDefinition
        ''' <summary>
        ''' Builds a new properties object on each call and ties this table to the Circuit action
        ''' class.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oProps As New DBSchema.MetaSchemaProperties
            oProps.ActionClass.Add("Circuit")
            ' Sync needs only Alternate_Name from this table.
            oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Alternate_Name))
            Return oProps
        End Function

        ''' <summary>
        ''' Shared so callers can read the name without an instance; TableName returns the same text
        ''' for the interface.
        ''' </summary>
        Public Shared ReadOnly Property TblName As String
            Get
                Return "CircuitAlternateName"
            End Get
        End Property

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection and also returns it, so calling it again
        ''' discards any earlier field objects.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(GUID), 0, 0))
            ' CircuitGUID is required and points at Circuit.GUID through Circuit.GUIDRelationship.
            m_DbFields.Add(New DBField(TableName, Fields.CircuitGUID.ToString, True, GetType(Guid), 0, 2, Circuit.GUIDRelationship))
            ' Alternate_Name is required and is the only field given a nonzero size, 50.
            m_DbFields.Add(New DBField(TableName, Fields.Alternate_Name.ToString, True, GetType(String), 50, 2))
            ' Description is the only optional field in this table.
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 0, 2))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds the list once; later reads reuse the stored collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) _
            Implements IClsDatabaseSchema.CreateTableConstraints
            ' The pair is unique, not each column. One circuit cannot hold the same alternate name
            ' twice, but two circuits may both use it.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Alternate_Name), Fn(Fields.CircuitGUID))
            ' GUID is also unique by itself, apart from the name and circuit pair.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) _
            Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on delete and update: removing a circuit removes its alternate names, and a
            ' changed Circuit GUID is carried into CircuitGUID.
            Circuit.RelateToCircuitGUID(dsNew, TableName, Fn(Fields.CircuitGUID), Rule.Cascade, Rule.Cascade)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique because one circuit can have many alternate names.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CircuitGUID))
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                ' Looks up by the enum member's text, so the enum name must match the name passed
                ' to DBField in GetFields.
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                ' With IncludeTableInName True, CircuitGUID comes back as "CircuitAlternateName."
                ' followed by its stored name.
                If IncludeTableInName = True Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Joins the parts with no spaces, so SQLJoin(Fields.GUID, "=", "'x'") yields
        ''' "CircuitAlternateName.&lt;name&gt;='x'"; Value is used as given, and any quoting is up
        ''' to the caller.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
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
            Alternate_Name
            GUID
            CircuitGUID
            Description
            AlternateCircuitNameType
            Alternate_Circuit_Name
        End Enum
    End Class
End Namespace
