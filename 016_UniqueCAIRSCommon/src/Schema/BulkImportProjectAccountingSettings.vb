' Describes the schema of a settings table that belongs to a bulk import project. DBFields builds
' the column list the first time it is read and keeps it in m_DbFields. The constraint routines
' find this table in a DataSet by TableName and name its columns through Fn. Each Fields enum
' member's text is used as the column name, so the enum, the field list and the constraints must
' stay in step.
Option Strict On
Imports System.Data.SqlClient
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.APIBase.Schema.Meta
Imports Unique.CoreBase
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

Partial Public Class BulkImportProjectAccountingSettings
   Implements IClsDatabaseSchema, IClsDataDefinition

   Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim props As New MetaSchemaProperties
      ' The action class is registered by its name string, which NameOf takes from the
      ' BulkImportProject type so the two cannot drift apart.
      props.ActionClass.Add(NameOf(BulkImportProject))

      Return props
   End Function

   Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return BulkImportProjectAccountingSettings.TblName
      End Get
   End Property


   ''' <summary>
   ''' Builds the single required action field. It is called once per instance through DBFields.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      ' Each call starts a fresh collection and stores it in m_DbFields, so going through DBFields
      ' reuses the cached set instead of rebuilding it.
      m_DbFields = New DBFieldCollection

      ' The required row key gets DbFieldDefault.NewID, so inserts that omit it still receive a
      ' new GUID.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewID))
      m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), _
                                 , , , , DBField.SqlAggregateType.NotSpecified, _
                                 "Reference to the parent import project."))
      ' Required byte with a zero default. Its values come from the ConflictingBillingAction enum
      ' on the BulkImportProject DTO, not from an enum on this table's DTO.
      m_DbFields.Add(New DBField(TableName, Fields.Conflicting_Billing_Action.ToString, True, GetType(System.Byte), _
                                 , DbFieldDefault.Zero, , , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines the action taken when billing information such as customer code or account from an imported record conflicts with billing data in the same date range.", , _
                                 New DBField.EnumDropdownManagerClass(Of DTO.Table.BulkImportProject.ConflictingBillingAction)))

      Return m_DbFields
   End Function

   Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         ' The first read builds the collection and every later read returns that same instance.
         If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
         End If
         Return m_DbFields
      End Get
   End Property


   ''' <summary>
   ''' The unique BulkImportProjectGUID keeps this table one-to-one with BulkImportProject.
   ''' </summary>
   Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Each call passes a one-column array, so this makes two separate unique constraints, not
      ' one composite key over both columns.
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                             {Fn(Fields.GUID)})
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                             {Fn(Fields.BulkImportProjectGUID)})
   End Sub

   Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Both rules are Cascade, so updates to or deletion of the parent project carry through to
      ' this row.
      BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
   End Sub

   ''' <summary>
   ''' No indexes are declared here beyond those the constraints bring.
   ''' </summary>
   Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

   End Sub

   Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
      Get
         ' The enum name is the lookup key, so Fields.Conflicting_Billing_Action finds the column
         ' named "Conflicting_Billing_Action".
         Return DBFields(WhichField.ToString)
      End Get
   End Property
   Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
         Dim TheFN As String = WhichField.ToString

         If IncludeTableInName Then
            ' For example, Fn(Fields.GUID, True) returns the table name followed by ".GUID", and
            ' without the flag it returns just "GUID".
            TheFN = TableName & "." & TheFN
         End If
         Return TheFN
      End Get
   End Property

   Public ReadOnly Property Description As String
      Get
         Return "Provides default values for accounting fields to use during the import process."
      End Get
   End Property

   Public ReadOnly Property VisibleToUser As Boolean
      Get
         Return True
      End Get
   End Property

    ''' <summary>
    ''' Renaming a member renames its column, because ToString on the member supplies the column
    ''' name everywhere in this class.
    ''' </summary>
    Public Enum Fields
        GUID
        BulkImportProjectGUID
        Conflicting_Billing_Action
    End Enum
End Class
End Namespace
