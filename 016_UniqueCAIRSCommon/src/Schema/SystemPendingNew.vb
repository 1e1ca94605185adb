Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
  Partial Public Class SystemPendingNew
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Sub New()
    End Sub

#Region "Database Schema"
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim MP As New MetaSchemaProperties
      MP.IsSystemTable = True
      MP.ActionClass.Add("SystemMetadataMain")
      Return MP
      '// The SystemMetadata_Main class controls the upgrade of the system metadata 
      '// And contains these fields.An upgrade can upgrade a current database from V1 to V2 
      '//    or from an existing version of V2 to a newer set of fields.
    End Function

#Region "Table Name"
    ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property
#End Region

#Region "Fields"
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      ' GUID is the only field here given just a name, required flag and type, with no length,
      ' default or description.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
      ' Links each pending row to a SystemNewRecordReference row through its GUID.
      ' CreateForeignKeyConstraints adds that key, so one reference can own many rows, one per
      ' changed field.
      m_DbFields.Add(New DBField(TableName, Fields.SystemNewRecordReferenceGUID.ToString(), True, GetType(System.Guid), , DbFieldDefault.NewGUID))

      ' Together with FieldName, SchemaKey names which field of which record type the row holds.
      ' The unique constraint covers GUID only, so nothing here stops two rows for the same
      ' reference and FieldName.
      m_DbFields.Add(New DBField(TableName, Fields.SchemaKey.ToString(), True, GetType(System.String), 255, DbFieldDefault.NewGUID, , , DBField.SqlAggregateType.None, "The type of record being updated."))
      m_DbFields.Add(New DBField(TableName, Fields.FieldName.ToString(), True, GetType(System.String), 255, DbFieldDefault.NewGUID, , , DBField.SqlAggregateType.None, "The field being updated."))
      ' Value and Raw_Value are not required and are given no length, unlike the 255-character key
      ' fields.
      m_DbFields.Add(New DBField(TableName, Fields.Value.ToString(), False, GetType(System.String), , DbFieldDefault.NewGUID, , , , "The value of the field, in a readable form, if any.  For a deleted record, this is the value of the field BEFORE the record was deleted.  For new and updated fields, this is the NEW value of the field AFTER the add or update."))
      m_DbFields.Add(New DBField(TableName, Fields.Raw_Value.ToString(), False, GetType(System.String), , DbFieldDefault.NewGUID, , , , "The raw value of the field, if any.  If a field does not require translation, then this value is empty.  This is only available for reference fields, when the raw value is a GUID or some other value that translates to text.  This value would make sense to the system but not to a user trying to read this value.  For a deleted record, this is the value of the field BEFORE the record was deleted.  For new and updated fields, this is the NEW value of the field AFTER the add or update."))
      ' Defaults to the current date and time when a row is added without a value.
      m_DbFields.Add(New DBField(TableName, Fields.LastModifiedDateTime.ToString(), True, GetType(System.DateTime), , DbFieldDefault.CurrentDateTime, , , , "The date and time that this record was last modified."))

      m_DbFields.Add(New DBField(TableName, Fields.CellError.ToString(), False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , DBField.SqlAggregateType.None, "Stores an error message if this cell has an error."))

      ' The version stamp column is added last, after all table-specific fields.
      m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))

      Return m_DbFields
    End Function
    ''' <summary>
    ''' Built on first access, then cached in m_DbFields for later calls.
    ''' </summary>
    ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Only GUID is unique. dsNew must already hold this table, or Tables(TableName) returns
      ' Nothing.
      Dim aryGUID() As String = {Fn(Fields.GUID)}
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), aryGUID)
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      '// SCHEMA: NOTE If you provide an additional foreign key constrait_
      '//  Make sure any tables provided are created in the order that would
      '//  allow this according to restraints.


      '// SCHEMA: NOTE: If you relate this table to the core object
      '// make sure in the Tables collection in ClsTables that your core
      '// table is provided in that list at the start before you provide
      '// related object tables.
      SystemNewRecordReference.RelateToGUID(dsNew, TableName, Fn(Fields.SystemNewRecordReferenceGUID), Rule.None, Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      '// SCHEMA: Provide any additional indexes here to speed up
      '//  particular field searches, reports and relations.
      '//  For more information on indexes, read the 'Special.vb' class
      '//  notes at 'Creating Indexes'

      '// SCHEMA: NOTE: Indexes on Foreign Key Constraints are automatically
      '//  indexed with the constraint and should not be provided here.

    End Sub
#End Region

#End Region

#Region "Field Names and Syntax"
    '// This collection matches the DBFields collection in the same order.
    '//  Its use is to provide syntax checking use for referring to fields
    '//  in the UI and dev and provides both internal name and visible name
    '//  description in CamelCase. Just "Insert FieldName" or other reference
    '//  translates USER FIELDNAME format to the database fieldname. 
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Dim pFieldKey As String
        pFieldKey = WhichField.ToString
        ' The lookup key is the enum member name, so only fields added in GetFields can be found.
        Return DBFields.Item(pFieldKey)
      End Get
    End Property
    ''' <summary>
    ''' For example, Fields.FieldName gives "FieldName", or TableName &amp; ".FieldName" when
    ''' IncludeTableInName is True.
    ''' </summary>
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim pFieldname As String
        pFieldname = WhichField.ToString
        If IncludeTableInName Then pFieldname = TableName & "." & pFieldname
        Return pFieldname
      End Get
    End Property
#End Region

#Region "Table Description"
    ReadOnly Property Description() As String
      Get
        Return "Contains the changes for new records that do not exist."
      End Get
    End Property
#End Region

#Region "Visible to User"
    ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property
#End Region

      Public Enum Fields
          GUID
          SystemNewRecordReferenceGUID
          SchemaKey
          FieldName
          Value
          Raw_Value
          LastModifiedDateTime
          CellError
      End Enum
  End Class
End Namespace
