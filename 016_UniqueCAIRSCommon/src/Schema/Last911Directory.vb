' Defines a one-key table in which each row holds a directory line GUID and a copy-only version
' stamp, and tags the table with the "Switch" action class. The field list is built on the first
' read of DBFields and cached. The indexer, Fn and SQLJoin all read column names from that cached
' collection. CreateTableConstraints makes the GUID column unique in the target DataSet table, so
' a directory line appears at most once, and this table defines no foreign keys or indexes.
Imports Unique.Utilities

Namespace Schema

''' <summary>
''' A table intended for matching the output of the Last911 report to records in the DirectoryListing table
''' </summary>
Partial Public Class Last911Directory
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Each member's name is also the lookup key for its DBField, because GetFields registers the
    ''' column under Fields.X.ToString. A member added here without a matching field in GetFields
    ''' has no entry for the indexer to find.
    ''' </summary>
    Public Enum Fields
        DirectoryLineGUID
    End Enum

#Region " Meta Properties and Constructor "

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProperties As New Meta.DBSchema.MetaSchemaProperties
        oProperties.ActionClass.Add("Switch")
        Return oProperties
    End Function

#End Region

#Region " GetDBFields "

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Last911Directory.Fields.DirectoryLineGUID.ToString, True, GetType(Guid)))
        ' Uses the copy-only variant of the version stamp field, whereas the hunt group schemas
        ' call CreateField.
        m_DbFields.Add(Definition.General.VersionStamp.CreateFieldForCopyOnly(TableName))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The collection is built on the first read only, and that same instance is returned
            ' on every later read.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

#End Region

#Region " Create Constraints "

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' dsNew must already contain a table named TableName; the unique constraint covers only
        ' the DirectoryLineGUID column.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.DirectoryLineGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region

#Region " Field Properties and Functions "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the stored PermName, which may differ from the enum name. With
            ' IncludeTableInName it is qualified, e.g. PermName "X" in table "T" gives "T.X".
            Fn = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = Me.TableName & "." & Fn
        End Get
    End Property

    ''' <summary>
    ''' Produces "&lt;TableName&gt;.&lt;PermName&gt;" followed by Operator and Value exactly as given. Value is
    ''' not quoted, so callers pass a column name or an already formatted literal.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

    Public ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class

End Namespace
