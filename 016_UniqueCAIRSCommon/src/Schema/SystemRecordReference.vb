Imports System.Data
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
#If Not CAIRSSYSTEMADS Then
Imports Unique.Remedy.Schema
Imports Unique.CAIRS.MEO.BaseClassRemedy

#End If
Imports Unique.CAIRS.BaseClass
Imports Unique.CAIRS.Common.Schema

Namespace Schema
  ''' <summary>
  ''' This table holds a reference to every item that has ever been changed and saved to the database via cairs.
  ''' It may not hold a reference to items that do not exist in cairs, but which have been synchronized.  That's because the base is cairs.
  ''' A record added here for a sync operation would only conflict.  Therefore a record should only be added here if a change is made locally, 
  ''' and not as part of synchronization.
  ''' </summary>
  ''' <remarks>Everything it has been changed in cairs manually, but not in a way that can be ignored,
  ''' such as call collection or data acquisition. Older data after a purge will still exist here for reference.  
  ''' It stores the last known value for the GUID, schemakey and lookupkey of the record.  If the record has been deleted, it will continue to store that value. 
  ''' Next, it will add new records if there is a PK change.
  ''' Today, the only way for a record to be removed is for automated process, such as an update script, to remove unneeded records
  ''' from a lookup table.  Otherwise, the user changes should go into the change table.
  ''' It is possible for any change to this table to change the value.  However, it does not make a change to this table.  To do that would cause
  ''' the table to track the changes to itself, which would be a very bad thing, and would cause major recursion problems.
  ''' Note that schemaKey and LookupKey are hard-coded to 255 and 1024 respectively.  
  ''' 
  ''' This table hasa global versioning called db_sys_VersionStamp.  In the future, this  could be used to enable 
  ''' global Undo/Redo automatically.  To return the database to a snapshot taken at any time, simply query for
  ''' all values where db_sys_VersionStamp is &lt;= the versionstamp of the snapshot.
  ''' </remarks>
  Public Class SystemRecordReference : Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region "Table"

    Public Const TblName = "SystemRecordReference"

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Member names are the column names, through ToString, in GetFields, Fn and DBFieldItem.
    ''' </summary>
    Public Enum Fields
      GUID
      UserGUID
      SchemaKey
      'We have to store the primary key of the putative actual record stored in a lookup table here
      'because of the use of generic lookups, that would not have a unique idenifier unless we stored both
      'the rules associated key (the schemakey) and the record key itself.
      'If the record key isn't guaranteed to be unique, then in addition, this option can be set in the DBField
      ' object.
      '
      LookupKey

      ' This field indicates the source of the change, which is useful in several functions.
      AddSource
      CreateDateTime

      [Version]
    End Enum

    ' These values no longer exist on any of our live systems.  Therefore, removal of them
    ' can ooccur on the next create.
    Public Shared ReadOnly RECORDTYPE_DELETEDFIELD As String = "RecordType"
    ''' <summary>
    ''' These columns are no longer in Fields, so their names are kept as strings for GetChanges.
    ''' They must not be reused as names in Fields.
    ''' </summary>
    Public Shared ReadOnly CURRENTSTATE_DELETEDFIELD As String = "CurrentState"
#End Region
#Region "Implementation"
    ''' <summary>
    ''' The meta properties can be null.  If null then the defaults are used.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim props As New Meta.DBSchema.MetaSchemaProperties
      ' This is a system table and never shows up for the user.
      props.IsSystemTable = True
      props.ActionClass.Add("SystemMetadataMain")

      Return props
    End Function

    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      'This used to contain record counters for UCE calls and other items, to help determine when to reseed.
      'However, that information is not stored elsewhere and is not tracked by this table.  The information
      'doesn't apply here and so after reseeding, this change is no longer needed.
      GetChanges = New List(Of Utility.ChangeSchemaItem)
      ' Each entry lists a column that existing databases may still hold but GetFields no longer
      ' creates, so a schema update can drop it.
      GetChanges.Add(Utility.ChangeSchemaItem.DeletedField(RECORDTYPE_DELETEDFIELD, New DateTime(2018, 10, 28)))      'v5.3098   Never created after this version.
      GetChanges.Add(Utility.ChangeSchemaItem.DeletedField(CURRENTSTATE_DELETEDFIELD, New DateTime(2018, 12, 19)))      'v5.3744   Never used after this release.
    End Function


    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property


    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
        ' This value may be a record's own GUID or a generated one. Either way it must be unique,
        ' because of the constraint in CreateTableConstraints.
        .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.InitializeToGuid, , , , "If this record normally has a GUID, this value will match.  If not, then this will be a randomly generated GUID that will represent this record.", False))

        .Add(New DBField(TableName, Fields.UserGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.InitializeToGuid, , , , "The user that is working on this record.", False))
        'There may be multiple schemas, and this is the easiest way to associate this table with the appropriate schema.
        'The database rules may be change, so this represents the value of the rule at the time of this change.
        .Add(New DBField(TableName, Fields.SchemaKey.ToString, True, GetType(String), 255, DbFieldDefault.InitializeToGuid, , , , "The type of record being updated.", False))
        'This key is normally the primary key of the record.  However, if this occurs in a lookup table, the primary key would be a GUID
        'that corresponds to a defined value in the lookup table's custom.xml file.
        .Add(New DBField(TableName, Fields.LookupKey.ToString, True, GetType(String), 1024, DbFieldDefault.InitializeToGuid, , , , "The LookupKey provides a method to look up the record even if it does not have a GUID.", False))

        ' Add a record as to how it got here.
        .Add(New DBField(TableName, Fields.AddSource.ToString, True, GetType(Byte), 0, DbFieldDefault.Initialize, , , , "The source of this change.", False, New DBField.EnumDropdownManagerClass(Of DTO.Table.SystemDataChange.ChangeSource)))

        .Add(New DBField(TableName, Fields.CreateDateTime.ToString, True, GetType(DateTime), 0, DbFieldDefault.InitializeDateTime, , , , "The date this item was created.", False))
        ' The version stamp comes from the shared helper, so this column matches the one in
        ' SystemDataChange. The snapshot query described above depends on that.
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
      ' GUID must be unique on its own because RelateToGUID uses it as the target of other tables'
      ' foreign keys.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
      ' A second key ensures a record appears once per schema. Each schema and lookup key pair
      ' maps to exactly one reference row, so a record without a GUID is still found only once.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SchemaKey), Fn(Fields.LookupKey))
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
        ' Each sentence starts on its own line. The text begins with a line break, so the first
        ' line shown is empty.
        Return vbCrLf + "Provides a common way to reference any record in the system that has ever been manually added, " + vbCrLf +
        "changed, or deleted by a user within the system.  " + vbCrLf +
        "Changes made through many system functions, such as UCE call collection, do not produce this record." + vbCrLf +
        "This table supports global history, undo and redo of changes either individually or globally."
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
    ''' Shared helper that other tables call to make one of their Guid columns point at
    ''' SystemRecordReference.GUID. The target table must already be in p_dsNew. A throwaway
    ''' instance is created only because TableName and Fn are instance members.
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
      Dim UniqueReference As New SystemRecordReference()
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, UniqueReference.TableName, p_GUIDFieldToRelate,
                              UniqueReference.Fn(SystemRecordReference.Fields.GUID), DeleteRule, "", UpdateRule)
      ' Eg: Incident.CellPhoneGroupGUID relates to SystemRecordReference.GUID
      ' This relationship is always no delete or no update, because any use will generate a record that
      ' can't be deleted and remains as a reference.
    End Sub
#End Region

  End Class

End Namespace
