' Defines an association table that links a standard set to a set main record. The unique
' constraint on the two GUID columns keeps at most one row per pair. Both foreign keys use
' Rule.None, so deleting either parent does not cascade to the association. The meta properties
' set only action classes, with no display field or sync settings. Unlike the feature tables, the
' field definitions carry no relationship objects; the links exist only as DataSet foreign keys.
Imports Unique.Utilities

Namespace Schema 

''' <summary>
''' This class will help establish a minimum set of inventory for a site.  It 
''' basically creates an association between a standard and a set main record.
''' </summary>
Public Class StandardSetToSetMainAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition

    'Helper constants for Meta-Meta layer related field names
    Const TblName As String = "StandardSetToSetMainAssoc"

#Region "Common Fields"

    Enum Fields
        GUID
        StandardSetGUID
        SetMainGUID
    End Enum

#End Region

#Region "ClsSchema Implementation"

    ''' <summary>
    ''' Only the action classes are set; no primary display field or switch sync properties are
    ''' added.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
        With GetMetaProperties
            .ActionClass.Add("StandardSetDevice")
            .ActionClass.Add("SetMain")
        End With
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' All three columns pass True as the third argument, and none carries a relationship object.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.System))
            .Add(New DBField(TableName, Fields.StandardSetGUID.ToString, True, GetType(Guid), , DbFieldDefault.Default, , , , "Foreign key referencing the standard set device record"))
            .Add(New DBField(TableName, Fields.SetMainGUID.ToString, True, GetType(Guid), , DbFieldDefault.Default, , , , "Foreign key referencing the set main record"))
        End With
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazy: the first access calls GetFields, and later accesses return the cached collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Dim m_DbFields As DBFieldCollection

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' A second row with the same StandardSetGUID and SetMainGUID pair breaks this constraint.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.StandardSetGUID), Fn(Fields.SetMainGUID))
    End Sub

    Public Overloads Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' StandardSetGUID is linked to StandardSetDevice's GUID. Neither link cascades deletes or
        ' updates.
        StandardSetDevice.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetGUID), Rule.None, Rule.None)
        SetMain.RelateToSetMainGUID(dsNew, TableName, Fn(Fields.SetMainGUID), Rule.None, Rule.None)
    End Sub

    Public Overloads Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Each side of the association gets its own non-unique index, alongside the composite
        ' unique constraint.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardSetGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SetMainGUID))
    End Sub

    ''' <summary>
    ''' Default indexer returning the DBField for a Fields member, which builds the cache on first
    ''' use.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.SetMainGUID, True) gives "StandardSetToSetMainAssoc.SetMainGUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Description = "Association between standard sets and set main."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

#End Region


End Class

End Namespace
