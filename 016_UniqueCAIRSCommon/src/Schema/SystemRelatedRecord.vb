Imports System.Data
Imports Unique.Utilities

Namespace Schema
  ''' <summary>
  ''' This table holds descendant/ancestor relationships.  Entries are always made between two existing records, and no changes are ever made.
  ''' </summary>
  ''' <remarks>
  ''' 6/2018
  ''' </remarks>
  Public Class SystemRelatedRecord
    Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Table"

    ''' <summary>
    ''' The table name is read through the TableName property everywhere in this class, so this
    ''' constant is its single source.
    ''' </summary>
    Public Const TblName = "SystemRelatedRecord"

    Private m_DbFields As DBFieldCollection


    ''' <summary>
    ''' Member names become the column names through ToString in GetFields, Fn and DBFieldItem, so
    ''' renaming a member renames the column.
    ''' </summary>
    Public Enum Fields
      ParentRecordGUID
      ChildRecordGUID
    End Enum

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


    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property


    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
        'The GUID of the associated parent record.
        .Add(New DBField(TableName, Fields.ParentRecordGUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.InitializeToGuid, Nothing, Nothing, , Nothing, False))

        'The GUID of the asssociated child record.  Re-using other tables can be considered if we need more descriptive information.
        .Add(New DBField(TableName, Fields.ChildRecordGUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.InitializeToGuid, Nothing, Nothing, , Nothing, False))
      End With
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The field list is built on first access and then reused, so all callers share the same
        ' DBField objects.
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
    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' One row per parent and child pair, so recording the same link twice fails the constraint.
      ' ParentRecordGUID leads this key, which is why CreateIndexes adds a separate index for the
      ' child column only.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.ParentRecordGUID), Fn(Fields.ChildRecordGUID))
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
    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Both ends must already exist as SystemRecordReference rows, so the two records must be
      ' referenced there before the link is added. Rule.None leaves link rows untouched when a
      ' referenced row is deleted or its GUID changes.
      SystemRecordReference.RelateToGUID(dsNew, TableName, Fn(Fields.ParentRecordGUID), Rule.None, Rule.None)
      SystemRecordReference.RelateToGUID(dsNew, TableName, Fn(Fields.ChildRecordGUID), Rule.None, Rule.None)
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
      ' This index serves lookups by child, for example finding a record's ancestors, since the
      ' child is the second column of the unique key.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ChildRecordGUID))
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
        ' For example, Fn(Fields.ChildRecordGUID, True) returns
        ' "SystemRelatedRecord.ChildRecordGUID".
        If IncludeTableInName Then fName = TableName & "." & fName
        Return fName
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of parent child relationships between any system records, in a standard way."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property


#End Region

  End Class


End Namespace
