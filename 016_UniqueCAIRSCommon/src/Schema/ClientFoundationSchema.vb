' Describes the MetadataStatistics table, which holds usage figures for metadata: who last ran an
' item, when, and how many times in a given month and year. The Fields enum names the eight
' columns, and GetFields turns them into a DBFieldCollection that DBFields builds once and caches.
' Fn maps enum values to column names for constraints and relationships. Only GUID gets a unique
' constraint, and the link to SystemMetadataMain is declared through GetMetaProperties rather than
' in the data set.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#Region "Metadata_Statistics"

Namespace Schema
Public Class MetadataStatistics
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Const TblName As String = "MetadataStatistics"

''' <summary>
''' Sizes and descriptions appear both here and in GetFields. GetFields is what sets SchemaKey and
''' LastRunByUser to 255 characters, so column changes belong in both places.
''' </summary>
Public Enum Fields
    <DBFieldDefinition("", True, UniqueKey:=True, FieldMaxSize:=Statics.Guidlength)> GUID
    <DBFieldDefinition("", FieldMaxSize:=MetadataKeyLength, Indexed:=True, DefaultValue:=DbFieldDefault.None, Description:="The key used to look up this metadata.")> MetadataKey
    <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The schemakey of this metadata if it has one.")> SchemaKey
    <DBFieldDefinition("", Indexed:=True, DefaultValue:=DbFieldDefault.None, Description:="The last time this metadata was used.")> LastRunDate
    <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The last person to use this metadata.")> LastRunByUser
    <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The number of times this metadata has been used this month.")> TotalTimesRunThisMonth
    <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The year.")> Year
    <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The month.")> Month
End Enum

Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
        Return TblName
    End Get
End Property
Private m_DbFields As DBFieldCollection
''' <summary>
''' Called only from DBFields when the cache is empty. It assigns m_DbFields and returns the same
''' collection.
''' </summary>
Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.MetadataKey.ToString, True, GetType(String), MetadataKeyLength, DbFieldDefault.None, p_fieldDescription:="The key used to look up this metadata."))
    ' SchemaKey is the only field passed False for the third constructor argument; every other
    ' field passes True.
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.SchemaKey.ToString, False, GetType(String), 255, DbFieldDefault.None, p_fieldDescription:="The schemakey of this metadata if it has one."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.LastRunDate.ToString, True, GetType(Date), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="The last time this metadata was used."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.LastRunByUser.ToString, True, GetType(String), 255, DbFieldDefault.None, p_fieldDescription:="The last person to use this metadata."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.TotalTimesRunThisMonth.ToString, True, GetType(Integer), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="The number of times this metadata has been used this month."))
    ' Year is stored as Int16 and Month as Byte, so together they name the calendar month that
    ' TotalTimesRunThisMonth counts for.
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Year.ToString, True, GetType(Int16), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="The year."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Month.ToString, True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="The month."))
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
    ' With only GUID unique, the data set accepts several rows sharing the same MetadataKey, Year
    ' and Month. Nothing here limits statistics to one row per key per month.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
End Sub

Public Sub CreateForeignKeyConstraints(ByVal dsNew As Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
End Sub
    Public Sub CreateIndexes(ByVal dsNew As Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim SchemaInfo As New MetaSchemaProperties
        SchemaInfo.ActionClass.Add("SystemMetadataMain")
        ' Links this table's MetadataKey to the MetadataKey column of SystemMetadataMain as a
        ' single-column custom relationship. Fn supplies the local name, and the enum's text
        ' supplies the remote one.
        Dim FK As ForeignKeyDefinition = ForeignKeyDefinition.NewSingle(TableName, Fn(MetadataStatistics.Fields.MetadataKey), "SystemMetadataMain", SystemMetadataMain.Fields.MetadataKey.ToString)
        SchemaInfo.CustomRelationshipList.Add(FK)
        Return SchemaInfo
    End Function

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

''' <summary>
''' Returns the enum member's text, e.g. Fn(Fields.LastRunDate, True) gives
''' "MetadataStatistics.LastRunDate".
''' </summary>
Public ReadOnly Property Fn(ByVal WhichField As MetadataStatistics.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
        Dim ret As String = WhichField.ToString
        If IncludeTableInName Then ret = TableName & "." & ret
        Return ret
    End Get
End Property

Public ReadOnly Property Description As String
    Get
        Return "Tracks statistical information about metadata"
    End Get
End Property

Public ReadOnly Property VisibleToUser As Boolean
    Get
        Return True
    End Get
End Property

End Class
End Namespace
#End Region
