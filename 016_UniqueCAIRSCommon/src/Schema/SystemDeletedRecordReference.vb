Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Schema.Utility

Namespace Schema
  Partial Public Class SystemDeletedRecordReference
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' This class has no GetChanges, so no renamed fields are listed for upgrading this table.
    ''' </summary>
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
      ' The same fields as SystemNewRecordReference, without ParentRecordTypes. Column names come
      ' from the Fields enum, so renaming a member renames the column.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, , , , "If this record normally has a GUID, this value will match.  If not, then this will be a randomly generated GUID that will represent this record."))
      m_DbFields.Add(New DBField(TableName, Fields.MetadataKey.ToString(), True, GetType(System.String), 1024, DbFieldDefault.NewGUID, , , DBField.SqlAggregateType.None, "The ReportKey provides related to these changes."))
      m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, , , DBField.SqlAggregateType.None, "The user that is working on this record."))

      m_DbFields.Add(New DBField(TableName, Fields.ParentGUID.ToString(), False, GetType(System.String), 255, DbFieldDefault.NewGUID, , , DBField.SqlAggregateType.None, "The type of record being updated."))

      ' The version stamp column is added last, after all table-specific fields.
      m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))
      Return m_DbFields
    End Function
    ''' <summary>
    ''' Built on first access, then the same cached collection is returned.
    ''' </summary>
    ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Only GUID is unique. dsNew must already hold a table named TableName, or Tables(TableName)
      ' returns Nothing.
      Dim aryGUID() As String = {Fn(SystemDeletedRecordReference.Fields.GUID)}
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), aryGUID)
    End Sub
    ''' <summary>
    ''' This table has no foreign keys of its own. SystemDeletedRecordChange points at it through
    ''' RelateToGUID instead.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      '// SCHEMA: NOTE If you provide an additional foreign key constrait_
      '//  Make sure any tables provided are created in the order that would
      '//  allow this according to restraints.

      '// SCHEMA: NOTE: If you relate this table to the core object
      '// make sure in the Tables collection in ClsTables that your core
      '// table is provided in that list at the start before you provide
      '// related object tables.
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
    ''' For example, Fields.GUID gives "GUID", or TableName &amp; ".GUID" when IncludeTableInName is
    ''' True.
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
        Return "A reference table for deleted records."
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

#Region "GUID Other Fields"
    ''' <summary>
    ''' Lets another table add a foreign key from one of its columns to this table's GUID column.
    ''' SystemDeletedRecordChange uses it for SystemDeletedRecordReferenceGUID.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
      Dim pLocal As New SystemDeletedRecordReference
      ' A local instance is needed because TableName and Fn are instance members, and this method
      ' is Shared.
      Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, pLocal.TableName, p_GUIDFieldToRelate, pLocal.Fn(SystemDeletedRecordReference.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
#End Region

      Public Enum Fields
          GUID
          MetadataKey
          UserGUID
          ParentGUID
      End Enum
  End Class
End Namespace
