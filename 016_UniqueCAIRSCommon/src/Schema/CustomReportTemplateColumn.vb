' Defines the table that holds one record per column of a custom report template, with fields for
' the column's GUID key, its parent template's GUID, its position and its width. The field
' definitions are built once, on the first read of DBFields, and every lookup by enum name through
' DBFieldItem and Fn goes through that cached collection. The constraint, foreign-key and index
' methods each work on the DataSet table named TableName, so that table must already be in the
' DataSet. The foreign key ties each column record to a CustomReportTemplateMain record, with
' cascading delete and update.
Option Strict On
Option Explicit On
Option Infer Off

Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

  Partial Public Class CustomReportTemplateColumn

    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    ''' <summary>
    ''' Returns a new object on each call. CustomReportTemplateMain and CustomReportTemplateRow add
    ''' the same action class, which groups the three tables together.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim sProperties As New Meta.DBSchema.MetaSchemaProperties()
      sProperties.ActionClass.Add("CustomReportTemplate")
      Return sProperties
    End Function

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Defines cairs.net table name
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Defines cairs.net fields used in this table.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Private Function GetFields() As DBFieldCollection

      ' The cache is assigned here as well as in DBFields, so calling this method a second time
      ' replaces the collection instead of adding to it.
      m_DbFields = New DBFieldCollection()

      ' Each field is named with its Fields enum member's ToString, which is the key DBFieldItem
      ' looks up later.
      Dim newGuid As New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid))
      m_DbFields.Add(newGuid)

      Dim newCustomReportTemplateGUID As New DBField(TableName, Fields.CustomReportTemplateGUID.ToString, True, GetType(Guid), , DbFieldDefault.DefaultForDataType)
      newCustomReportTemplateGUID.FieldDescription = "Relates to the custom report template that this column is from."
      m_DbFields.Add(newCustomReportTemplateGUID)

      Dim newRowIndex As New DBField(TableName, Fields.Column_Index.ToString, True, GetType(Int16), , DbFieldDefault.DefaultForDataType)
      newRowIndex.FieldDescription = "The relative position of the column within the report."
      m_DbFields.Add(newRowIndex)

      Dim newColumnWidth As New DBField(TableName, Fields.Column_Width.ToString, True, GetType(Integer), , DbFieldDefault.DefaultForDataType)
      newColumnWidth.FieldDescription = "The width of the column."
      m_DbFields.Add(newColumnWidth)

      Return m_DbFields

    End Function

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Initializes the DBFields for this table.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
      Get
        ' On the first read this calls GetFields; every later read returns that same collection
        ' instance.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Creates presentation layer constraints.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' dsNew.Tables(TableName) yields Nothing when no table of that name has been added to dsNew.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
        New String() {Fn(Fields.GUID)})

    End Sub

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Creates foreign key constraints.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' Passes this table and its template-GUID field as the referencing side. With Rule.Cascade
      ' for both rules, deleting a template in the DataSet deletes its column rows, and changing a
      ' template's GUID changes theirs to match.
      CustomReportTemplateMain.RelateToGUID(dsNew, TableName, Fn(Fields.CustomReportTemplateGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

      ' A composite index, template GUID first and then Column_Index, for finding a template's
      ' columns in order of position. Because it is non-unique, it allows two columns of one
      ' template to share an index value.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(CustomReportTemplateColumn.Fields.CustomReportTemplateGUID), Fn(CustomReportTemplateColumn.Fields.Column_Index)})

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        ' Reading this goes through DBFields, so the first lookup triggers the lazy build of the
        ' collection.
        Return DBFields(WhichField.ToString())
      End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName. When IncludeTableInName is True, a table T and a PermName P
    ''' give "T.P".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String

      Get
        Dim fld As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then
          fld = TableName & "." & fld
        End If
        Return fld
      End Get

    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' A user-friendly description of this record type.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of the individual columns in a custom report template"
      End Get
    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Determines if the data in this table should be shown to the user in Reports and eHelp lists.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return False
      End Get
    End Property

    Friend Overloads Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, _
      ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

      ' TableName and Fn are instance members, so this Shared method creates a temporary instance
      ' to reach them.
      Dim objColumnGUID As New CustomReportTemplateColumn()

      ' The caller's table and field are passed first, followed by this table's name and its GUID
      ' field, so the caller's field is the one that points at a column record.
      Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objColumnGUID.TableName, p_GUIDFieldToRelate, _
        objColumnGUID.Fn(CustomReportTemplateColumn.Fields.GUID), DeleteRule, "", UpdateRule)

    End Sub

    Friend Overloads Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship

      Dim objColumnGUID As New CustomReportTemplateColumn()

      ' Unlike Fn, this passes enum names through ToString instead of PermName values: GUID as the
      ' key and Column_Index as the extra name.
      Return New Utilities.DBField.SchemaRelationship(objColumnGUID, CustomReportTemplateColumn.Fields.GUID.ToString, _
        New String() {CustomReportTemplateColumn.Fields.Column_Index.ToString})

    End Function

      ''' <summary>
      ''' The member names double as the field keys that GetFields creates and DBFieldItem looks up,
      ''' so renaming a member renames its key.
      ''' </summary>
      Public Enum Fields
          GUID
          CustomReportTemplateGUID
          Column_Index
          Column_Width
          ColumnIndex
      End Enum
  End Class

End Namespace
