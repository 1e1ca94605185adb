Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.CAIRS.BaseClass
Imports Unique.CAIRS.Common.Schema
#If Not CAIRSSYSTEMADS Then
Imports Unique.Remedy.Schema.PMONitor
Imports Unique.Remedy.Schema
Imports Unique.CAIRS.MEO.LogicRemedy
Imports Unique.CAIRS.MEO.BaseClassRemedy
#End If

Namespace Schema
  ''' <summary>
  ''' Holds a list of changes in any table that have been made, so that the user can undo/redo changes.
  ''' </summary>
  Public Class SystemDataChange : Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region "Table"

    Public Const TblName = "SystemDataChange"

    Private m_DbFields As DBFieldCollection
    Public Enum Fields
      GUID
      SystemRecordReferenceGUID
      ''' <summary>
      ''' Kept in this table as well, so a change still records its user when the reference row's
      ''' UserGUID is wrong or missing.
      ''' </summary>
      UserGUID  ' This is repeated here because the system record reference generator can't always be guaranteed to get it right.
      ActivityDateTime
      ChangeType
      ChangeSource
      ChangeStatus
      [Version]

    End Enum

#End Region
#Region "Implementation"

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      ' These values no longer exist.  Therefore, removal of them
      ' can ooccur on the next create.
      GetChanges = New List(Of Utility.ChangeSchemaItem)
      ' These columns are gone from Fields. Listing them here lets a schema update drop them from
      ' existing databases, and the names must not return in Fields.
      GetChanges.Add(Utility.ChangeSchemaItem.DeletedField("FieldName", New DateTime(2018, 8, 29)))
      GetChanges.Add(Utility.ChangeSchemaItem.DeletedField("JSONData", New DateTime(2018, 8, 29)))
    End Function

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim props As New Meta.DBSchema.MetaSchemaProperties

      props.IsSystemTable = True
      props.ActionClass.Add("SystemMetadataMain")
      'Feb 2021.  Added for performance reasons.
      props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.UserGUID), "UserLookup", UserLookup.Fields.GUID.ToString))
      Return props
    End Function


    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property


    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
        ' GUID has no default, unlike the other Guid columns, so the caller must supply a value.
        ' The unique constraint rejects duplicates.
        .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NoDefault))
        'This table always holds the unique primary key.  The system table holds the lookup key, in case the table doesn't
        'have a GUID for primary key.
        .Add(New DBField(TableName, Fields.SystemRecordReferenceGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.InitializeToGuid))

        ' This information is captured above, but it may be needed out of context of the actual data.
        .Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.InitializeToGuid, , , , "The user that modified this record.", False))


        .Add(New DBField(TableName, Fields.ActivityDateTime.ToString, True, GetType(DateTime), 0, DbFieldDefault.InitializeDateTime, , , , "The date and time that this record was last modified.", False))

        .Add(New DBField(TableName, Fields.ChangeType.ToString, True, GetType(Byte), 0, DbFieldDefault.Initialize, , , , "The type of change.", False, New DBField.EnumDropdownManagerClass(Of DTO.Table.SystemDataChange.ChangeType)))
        'This field records whether or not the change originated in cairs, or another system.  If it originated in 
        'another system then it should not be automatically modified in cairs.
        .Add(New DBField(TableName, Fields.ChangeSource.ToString, True, GetType(Byte), 0, DbFieldDefault.Initialize, , , , "The source of this change.", False, New DBField.EnumDropdownManagerClass(Of DTO.Table.SystemDataChange.ChangeSource)))
        .Add(New DBField(TableName, Fields.ChangeStatus.ToString, True, GetType(Byte), 0, DbFieldDefault.Initialize, , , , "The status of this change.  Allows cairs to keep track of changes that are synced with an external system, such as a telephone switch.", False, New DBField.EnumDropdownManagerClass(Of DTO.Table.SystemDataChange.ChangeStatus)))
        .Add(Definition.General.VersionStamp.CreateField(TableName))

      End With
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property
    ''' <summary>
    ''' Creates constraints for the table and related tables.
    ''' </summary>
    ''' <param name="dsNew">Included so that other schemas can be referenced; references can't be created
    ''' until those tables have been created.
    ''' </param>
    ''' <remarks>Typical constraints are unique keys, and indexes on the unique keys, 
    ''' primary keys are created in the standard code.
    ''' </remarks>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      'Create a normal clustered index sorted by ActivityDatetime for performance benefits.  This remains in the User Logs file group.
      Dim indexArgs As New ADOMod.BuildIndexArgs With {.Table = dsNew.Tables(TableName)}
      ' A non-unique index on ActivityDateTime, because many changes can share a timestamp. It is
      ' built before the GUID constraint.
      With indexArgs
        .SetFieldsToIndex(Fn(SystemDataChange.Fields.ActivityDateTime))
        .ClusterOption = ADOMod.ClusterType.Clustered
        .FileGroup = "UserLogs"
      End With
      ADOMod.CreateIndexNonUnique(indexArgs)


      ' We can't use .table.primarykey anymore, because in SQL we want to name the constraint differently
      Dim constraintArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
      With constraintArgs
        .SetFieldsToIndex(Fn(Fields.GUID))
        ' The GUID key is kept non-clustered, because a table can hold only one clustered index
        ' and ActivityDateTime already takes it.
        .ClusteringOption = ADOMod.ClusterType.NonClustered
      End With
      ADOMod.CreateUNIQUEConstraint(constraintArgs)

    End Sub


    ''' <summary>
    ''' Handles references to other tables.  
    ''' </summary>
    ''' <param name="dsNew">Included so that other schemas can be referenced; references can't be created
    ''' until those tables have been created.
    ''' </param>
    ''' <remarks>
    ''' May be different from DBField defaults (so there's a functionally 
    ''' consistent way to change the refered table's primary key name without having
    ''' to recreate references.
    ''' </remarks>
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Every change row must point at an existing SystemRecordReference row, so the reference is
      ' written before its changes. Rule.None leaves change rows untouched when that row is
      ' deleted or its GUID changes.
      SystemRecordReference.RelateToGUID(dsNew, TableName, Fn(Fields.SystemRecordReferenceGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' Creates indexes for the table
    ''' </summary>
    ''' <param name="dsNew">Included so that other schemas can be referenced; references can't be created
    ''' until those tables have been created.
    ''' </param>
    ''' <remarks>
    ''' Because of the way this is being handled, one index can be created per table,
    ''' and the fields must be contiguous.
    ''' </remarks>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Serves lookups of changes by user, including the UserLookup relationship declared in
      ' GetMetaProperties.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.UserGUID))
    End Sub


    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
      Get
        Return Me.DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>Returns the field name for a given text.
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        Dim fName = WhichField.ToString
        If IncludeTableInName Then fName = TableName & "." & fName
        Return fName
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Enter table description"
      End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

#End Region
#Region "Relate"
    ''' <summary>
    ''' Points another table's Guid column at SystemDataChange.GUID, the column made unique in
    ''' CreateTableConstraints. The calling table must already exist in p_dsNew.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet,
                                   ByVal p_TableToRelate As String,
                                   ByVal p_GUIDFieldToRelate As String,
                                   ByVal DeleteRule As Rule,
                                   ByVal UpdateRule As Rule)
      'Creates a relationship of the form:
      ' child [field] exists in nested parent GUID field.  Each field should only contain a single record.
      'Eg: A value in the incident.remedygroup field exists in the remedygroup.GUID field.  
      'This is where the classname is used, in conjunction with the fieldname to create
      'unique relationships when the relationship is on the same field.
      '
      Dim UniqueReference As New SystemDataChange()
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, UniqueReference.TableName, p_GUIDFieldToRelate,
                              UniqueReference.Fn(SystemDataChange.Fields.GUID), DeleteRule, "", UpdateRule)
      ' Eg: Incident.CellPhoneGroupGUID relates to SystemDataChange.GUID
      ' This relationship is always no delete or no update, because any use will generate a record that
      ' can't be deleted and remains as a reference.
    End Sub
#End Region
  End Class

End Namespace
