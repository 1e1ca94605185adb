' Defines two schema tables, one for hotline and one for warmline indexes, each pairing an integer
' index on a switch with a destination number. Each class builds its column list lazily on the
' first read of DBFields. Every other member reads column names through Fn, so constraint,
' foreign-key and index setup all trigger that build before they touch the DataSet. The three
' Create methods index dsNew.Tables by TableName, so the table must already be in the DataSet.
' Both classes tag their metadata with the "Switch" action class and differ only in the index
' column and descriptive text.
Option Strict Off
Option Explicit On

Imports Unique.Utilities
Imports Unique.CairsModTS

Namespace Schema
Partial Public Class SwitchHotLineIndex : Implements IClsDatabaseSchema, IClsDataDefinition
    ''' <summary>
    ''' Each member name doubles as the column key: GetFields adds every column under
    ''' Fields.X.ToString and DBFieldItem looks it up with that same string, so renaming a member
    ''' changes both sides together.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchGUID
        HotLineIndex
        DestinationNumber
    End Enum

    ''' <summary>
    ''' A new MetaSchemaProperties is built on every call, so a caller that adds to ActionClass does
    ''' not change what later calls return.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As Meta.DBSchema.MetaSchemaProperties
        props = New Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("Switch")
        Return props
    End Function


    ''' <summary>
    ''' Every column, constraint and index below is built from this name, so it must match the table
    ''' name used in the DataSet passed to the Create methods.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields with a fresh collection and fills it in enum order; DBFields calls this
    ''' only while m_DbFields is Nothing, so the list is built once per instance.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection


        m_DbFields = New DBFieldCollection


        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

        ' The relationship object from Switch.GUIDRelationship(Nothing) is attached to the column
        ' definition here, while the DataSet foreign key is added separately in
        ' CreateForeignKeyConstraints; both point at the switch and must be changed together.
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.Blank, Switch.GUIDRelationship(Nothing)) With {.CustomName = "Switch GUID"})

        m_DbFields.Add(New DBField(TableName, Fields.HotLineIndex.ToString, True, GetType(Integer), , DbFieldDefault.Blank) With {.CustomName = "Hotline Index Number for Switch"})

        m_DbFields.Add(New DBField(TableName, Fields.DestinationNumber.ToString, True, GetType(Double), , DbFieldDefault.Blank) With {.CustomName = "Hotline Destination Number"})
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first call to Fn, DBFieldItem or any Create method lands here and builds the
            ' fields.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID gets a unique constraint; nothing stops one switch from holding the same
        ' HotLineIndex twice, and the index in CreateIndexes is non-unique.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' With Rule.None for both delete and update, changes to a switch key are not carried into
        ' these rows.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.HotLineIndex)})
    End Sub


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property
    ''' <summary>
    ''' Example: Fn(Fields.HotLineIndex) returns that field's PermName; with IncludeTableInName True
    ''' and a table named T it returns "T." followed by that PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property
    ''' <summary>
    ''' The left side is always table-qualified. Value is appended after Operator unchanged, so it must
    ''' already be valid SQL, such as a quoted literal or another qualified column.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Operator is joined with no padding, so a caller wanting "T.GUID = 'x'" must pass " = "
        ' with its spaces.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
        Get
            Return "Hotline Index Table"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
Partial Public Class SwitchWarmLineIndex : Implements IClsDatabaseSchema, IClsDataDefinition
    Public Enum Fields
        GUID
        SwitchGUID
        WarmLineIndex
        DestinationNumber
    End Enum

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As Meta.DBSchema.MetaSchemaProperties
        props = New Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("Switch")
        Return props
    End Function


    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Same build-once pattern as SwitchHotLineIndex: this overwrites m_DbFields, and only DBFields
    ''' calls it while that field is Nothing.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection


        m_DbFields = New DBFieldCollection


        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.Blank, Switch.GUIDRelationship(Nothing)) With {.CustomName = "Switch GUID"})

        m_DbFields.Add(New DBField(TableName, Fields.WarmLineIndex.ToString, True, GetType(Integer), , DbFieldDefault.Blank) With {.CustomName = "SwitchWarmLine Index"})

        m_DbFields.Add(New DBField(TableName, Fields.DestinationNumber.ToString, True, GetType(Double), , DbFieldDefault.Blank) With {.CustomName = "Switch WarmLine Destination Number"})
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' As in the hotline table, only GUID is unique; a WarmLineIndex may repeat within a
        ' switch.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique index on WarmLineIndex alone, not paired with SwitchGUID.
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WarmLineIndex)})
    End Sub


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Left side is table-qualified through Fn; Value and Operator are appended exactly as
        ' given.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
        Get
            Return "WarmLine Index"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
