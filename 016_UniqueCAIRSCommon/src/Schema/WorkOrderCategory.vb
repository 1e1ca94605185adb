' Describes a lookup table of work order categories: a GUID key and a category name of up to 50
' characters. Fields are built lazily into m_DbFields. Fn takes each column's PermName from that
' collection, so any name lookup builds the fields first. GUID and the category name are each
' unique on their own. This lets other schemas point at GUID through RelateToGUID, for a DataSet
' foreign key, or through GUIDRelationship, for a relationship descriptor on their own field.
Imports Unique.Utilities

Namespace Schema
Partial Public Class WorkOrderCategory
  Implements IClsDatabaseSchema
  Implements IClsDataDefinition

  Enum Fields
    GUID
    Work_Order_Category
  End Enum

  ''' <summary>
  ''' A new properties object tagged "WorkOrder" is built on each call.
  ''' </summary>
  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
    metaProps.ActionClass.Add("WorkOrder")
    Return metaProps
  End Function

  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  ''' <summary>
  ''' Assigns m_DbFields as well as returning it, so a repeat call replaces the cached collection.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    With m_DbFields
      .Add(New DBField(TableName, Fields.GUID.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.Assigned))
      .Add(New DBField(TableName, Fields.Work_Order_Category.ToString, False, GetType(String), 50, Unique.Utilities.DbFieldDefault.Required, , , , "Provides a way to categorize work orders."))
    End With
    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  ''' <summary>
  ''' These are two separate single-column constraints, not one composite: a category name cannot
  ''' repeat even under a different GUID, and GUID stays unique on its own. dsNew must already
  ''' contain the table.
  ''' </summary>
  Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    'Uniqueness
    Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Work_Order_Category)})
    Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
  End Sub

  Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
  End Sub

  Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub

  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
    Get
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' PermName comes from DBFieldItem, so this builds the field list on first use. For example,
      ' Fn(Fields.GUID, True) returns TableName & "." & the GUID field's PermName.
      Dim sField As String = Me.DBFieldItem(WhichField).PermName
      If IncludeTableInName Then sField = TableName & "." & sField
      Return sField
    End Get
  End Property

  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' Operator and Value are appended unchanged, so the caller handles spacing and quoting.
    Return Fn(WhichField, True) & [Operator] & Value
  End Function

  Public ReadOnly Property Description() As String
    Get
      Return "Provides a way to categorize work orders."
    End Get
  End Property

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

  ''' <summary>
  ''' Friend, so only code in this assembly can call it, and both rules must be passed explicitly. A
  ''' new instance supplies the table name and GUID column, and the foreign key runs from the
  ''' caller's table and field to that column.
  ''' </summary>
  Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
    Dim objSc As New WorkOrderCategory
    Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objSc.TableName, p_GUIDFieldToRelate, objSc.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
  End Sub

  ''' <summary>
  ''' Built from a new WorkOrderCategory on the GUID column, with Work_Order_Category listed in the
  ''' string array. customName is copied to CustomTranslatedFieldName and stays Nothing when
  ''' omitted.
  ''' </summary>
  Friend Shared Function GUIDRelationship(Optional ByVal customName As String = Nothing) As Unique.Utilities.DBField.SchemaRelationship
    Dim objSc As New WorkOrderCategory
    GUIDRelationship = New Unique.Utilities.DBField.SchemaRelationship(objSc, Fields.GUID.ToString, New String() {Fields.Work_Order_Category.ToString})
    GUIDRelationship.CustomTranslatedFieldName = customName
  End Function

End Class
End Namespace
