' Defines the SwitchSpecificDef table, which pairs a MetadataKey with a SwitchOption value, each
' up to 150 characters, under a generated GUID. Field definitions are built once and cached in
' m_DbFields through DBFields. DBFieldItem, Fn and SQLJoin find fields in that cache by the text
' of a Fields member. The only constraint created is uniqueness on GUID, with no foreign keys or
' indexes, so two rows may share a MetadataKey.
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports System.Data

Namespace Schema
Partial Public Class SwitchSpecificDef
    Implements Utilities.IClsDataDefinition, IClsDatabaseSchema
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim MetaInformation As New Meta.DBSchema.MetaSchemaProperties
        MetaInformation.ActionClass.Add("Switch")
        Return MetaInformation
    End Function
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Public Shared ReadOnly Property TblName As String
        Get
            Return "SwitchSpecificDef"
        End Get
    End Property
    ''' <summary>
    ''' Follows the same build-and-cache pattern as the other tables. GUID defaults to a new ID, and
    ''' both text fields allow 150 characters.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewID))
        m_DbFields.Add(New DBField(TableName, Fields.MetadataKey.ToString, True, GetType(String), 150, p_fieldDescription:="The key used to look up this metadata."))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchOption.ToString, True, GetType(String), 150, p_fieldDescription:=""))


        Return m_DbFields
    End Function
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Built on the first read; later reads return the cached collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()

            Return m_DbFields
        End Get
    End Property
    Public Enum Fields
        GUID
        MetadataKey
        SwitchOption
    End Enum
    ''' <summary>
    ''' If the PermName is MetadataKey and IncludeTableInName is True, the result is
    ''' SwitchSpecificDef.MetadataKey.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property
    ''' <summary>
    ''' Value follows Operator unchanged, so the caller supplies any quoting.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' No spaces or quoting are added, so SQLJoin(Fields.MetadataKey, " = ", "'a'") gives
        ' SwitchSpecificDef.MetadataKey = 'a' when the PermName is MetadataKey.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Creates no relations, so rows here are not tied to any switch record.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Switch specific def"
        End Get
    End Property

End Class
End Namespace
