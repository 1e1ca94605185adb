' Describes the table that stores chart details per user. The Fields enum names its four columns,
' and GetFields turns them into a DBFieldCollection that DBFields builds once and caches.
' CreateTableConstraints uses Fn to turn enum values into column names for the unique constraints
' it applies to a data set. GetMetaProperties ties the table to the SystemMetadataMain action
' class, and MetadataKey carries SystemMetadataMain.KeyRelationship() in its field definition.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Public Class ChartDetailByUser
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Const TblName As String = "ChartDetailByUser"

''' <summary>
''' Sizes, indexing and descriptions appear both in these attributes and in GetFields, so a change
''' to a column belongs in both places.
''' </summary>
Public Enum Fields
    <DBFieldDefinition("", True, UniqueKey:=True, FieldMaxSize:=Statics.Guidlength)> GUID
    <DBFieldDefinition("", FieldMaxSize:=MetadataKeyLength, Indexed:=True, DefaultValue:=DbFieldDefault.None, Description:="The key used to look up this metadata.")> MetadataKey
    <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The user for this chart detail.")> UserGuid
    <DBFieldDefinition("", Indexed:=True, FieldMaxSize:=MetadataKeyLength, DefaultValue:=DbFieldDefault.None, Description:="The sub key to be used to look up the record.")> SubKey
End Enum

Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
        Return TblName
    End Get
End Property
Private m_DbFields As DBFieldCollection
''' <summary>
''' Called only from DBFields when the cache is empty. It assigns m_DbFields itself and also returns
''' it, so the list is built once per instance.
''' </summary>
Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.MetadataKey.ToString, True, GetType(String), MetadataKeyLength, DbFieldDefault.None, SystemMetadataMain.KeyRelationship(), p_fieldDescription:="The key used to look up this metadata."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.UserGuid.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="The user for this chart detail."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.SubKey.ToString, True, GetType(String), MetadataKeyLength, p_fieldDescription:="The sub key to be used to look up the record.", p_fieldDefaultValue:=DbFieldDefault.None))
    Return m_DbFields
End Function

Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
        If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
        End If
        Return m_DbFields
    End Get
End Property

Public Sub CreateTableConstraints(ByVal dsNew As Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    ' The composite constraint allows one row per combination of MetadataKey, UserGuid and SubKey.
    ' The same user and key with two different sub keys is accepted, but repeating all three
    ' values is rejected.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.MetadataKey), Fn(Fields.UserGuid), Fn(Fields.SubKey))
End Sub

Public Sub CreateForeignKeyConstraints(ByVal dsNew As Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
End Sub
    Public Sub CreateIndexes(ByVal dsNew As Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim SchemaInfo As New MetaSchemaProperties
        SchemaInfo.ActionClass.Add("SystemMetadataMain")
        Return SchemaInfo
    End Function

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

''' <summary>
''' Returns the enum member's text as the column name, e.g. Fn(Fields.SubKey, True) gives
''' "ChartDetailByUser.SubKey".
''' </summary>
Public ReadOnly Property Fn(ByVal WhichField As ChartDetailByUser.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
        Dim ret As String = WhichField.ToString
        If IncludeTableInName Then ret = TableName & "." & ret
        Return ret
    End Get
End Property

Public ReadOnly Property Description As String
    Get
Return "To save the chart details for a user"
    End Get
End Property

Public ReadOnly Property VisibleToUser As Boolean
    Get
        Return True
    End Get
End Property

End Class
End Namespace
