' Defines the schema for a table that maps index positions of a 911 file to custom table and field
' targets, a set value, and three pairs of source and field names. Field definitions are built
' once from the Fields enum and cached on first use, and every later lookup goes through that
' cache. The constraint routines expect a DataSet that already holds a table named TableName. Each
' row belongs to a parent Interface911 record through Interface911GUID. GetChanges lists earlier
' column names so the schema layer can reconcile an existing table.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class Interface911_ColumnMapping
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

#Region " Schema Class - don't add any code here!"

    ''' <summary>
    ''' A new MetaSchemaProperties is built on each call, holding one action class name.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim Properties As New MetaSchemaProperties()

      ' add any MetaProperties here
      Properties.ActionClass.Add("SwitchSyncProject")

      Return Properties
    End Function

#End Region

    ''' <summary>
    ''' TableName comes from TblName, declared in another part of this partial class, and it
    ''' qualifies every field, constraint and joined name below.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Each column name is the enum member's ToString, so renaming an enum member renames the
    ''' column. The collection is stored in m_DbFields as well as returned, so a second call
    ''' replaces the cached fields.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.Guid.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, , , , "Template911 Column Mapping GUID"))
      m_DbFields.Add(New DBField(TableName, Fields.Interface911GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, , , , "Template911 GUID"))
      m_DbFields.Add(New DBField(TableName, Fields.Index_911.ToString, True, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "Index of the 911 file"))
      m_DbFields.Add(New DBField(TableName, Fields.Table_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "Table name for the custom column mapping"))
      m_DbFields.Add(New DBField(TableName, Fields.Field_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "Field name for the custom column mapping"))
      m_DbFields.Add(New DBField(TableName, Fields.Set_Value.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "Set Value for the marked index position"))
      m_DbFields.Add(New DBField(TableName, Fields.Cisco_Source_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "Cisco Source name for the custom column mapping"))
      m_DbFields.Add(New DBField(TableName, Fields.Cisco_Field_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "Cisco Field name for the custom column mapping"))
      m_DbFields.Add(New DBField(TableName, Fields.AS5300_Source_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "AS5300 Source name for the custom column mapping"))
      m_DbFields.Add(New DBField(TableName, Fields.AS5300_Field_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "AS5300 Field name for the custom column mapping"))
      m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Source_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "CALTETIX Source name for the custom column mapping"))
      m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Field_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NewGUID, , , , "CALTETIX Field name for the custom column mapping"))

      Return m_DbFields
    End Function

    ''' <summary>
    ''' The first item pairs the earlier name "NENA_Index" with the Index_911 field. The second item
    ''' names "Email_Address" with no current field.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim Changes As New List(Of Utility.ChangeSchemaItem)

      Changes.Add(New Utility.ChangeSchemaItem("NENA_Index", Fields.Index_911.ToString, New Date(2014, 7, 28)))
      Changes.Add(New Utility.ChangeSchemaItem("Email_Address", New Date(2015, 8, 7)))

      Return Changes
    End Function

#Region "Schema"

    ''' <summary>
    ''' The field list is built lazily on first access and reused afterwards.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Guid is the only column made unique here, and no constraint is placed on Interface911GUID or
    ''' Index_911.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' These indexes may need to change when scale is moved to 911

      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Guid)})
    End Sub

    ''' <summary>
    ''' The parent relation on Interface911GUID passes Rule.Cascade for both rules, so changes to
    ''' the parent flow through to the mapping rows.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      Interface911.RelateTo911MainGuid(dsNew, TableName, Fn(Fields.Interface911GUID), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' No indexes are added for this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

#Region "Enums"

    ''' <summary>
    ''' Member names double as column names and as keys into DBFields, so their order matches the
    ''' order in which GetFields adds them.
    ''' </summary>
    Enum Fields
      Guid
      Interface911GUID
      Index_911
      Table_Name
      Field_Name
      Set_Value
      Cisco_Source_Name
      Cisco_Field_Name
      AS5300_Source_Name
      AS5300_Field_Name
      CALTETIX_Source_Name
      CALTETIX_Field_Name
    End Enum

#End Region

    ''' <summary>
    ''' The enum name is used as the key, and reading it builds the field list if it does not yet
    ''' exist.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields.Item(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Fn returns the field's PermName. With IncludeTableInName True, for example
    ''' Fn(Fields.Set_Value, True), the result is TableName &amp; "." &amp; PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim FieldName As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then FieldName = TableName & "." & FieldName
        Return FieldName
      End Get
    End Property

    ''' <summary>
    ''' Produces TableName.PermName&lt;Operator&gt;Value, with Value appended exactly as passed.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      ' For example, SQLJoin(Fields.Guid, " = ", "@id") gives "<TableName>.<PermName> = @id", and
      ' no spaces or quoting are added.
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' This table is always reported as hidden from users.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return False
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "Custom Column Mapping table for Interface 911"
      End Get
    End Property
  End Class
End Namespace
