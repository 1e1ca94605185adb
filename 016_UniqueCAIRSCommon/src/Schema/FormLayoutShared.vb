' Defines the FormLayoutShared table, which holds named form layouts. Each FormLayoutKey can carry
' several layouts, told apart by Layout_Name, along with a version and raw binary data. DBFields
' builds and caches the field collection on first use. Fn takes column names from the Fields enum
' names without touching that collection. The Fn* properties and HasLayoutName True expose the
' layout-name column through IFormLayoutSchema, so shared code can handle this table and
' FormLayoutAdmin alike.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class FormLayoutShared : Implements IClsDatabaseSchema, IClsDataDefinition, IFormLayoutSchema

  ''' <summary>
  ''' Only SystemSettings is listed as an action class for this table.
  ''' </summary>
  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim retVal As New MetaSchemaProperties
    retVal.ActionClass.Add("SystemSettings")

    Return retVal

  End Function

#Region " Table Name "
  ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property
#End Region

#Region " Public Enums and Constants "

#End Region

#Region " Fields Enum "
  Enum Fields
    GUID
    FormLayoutKey
    Layout_Name
    Version
    Data
  End Enum

  Private m_DbFields As DBFieldCollection
#End Region

#Region " Table Creation "
  ''' <summary>
  ''' Assigns m_DbFields directly, so the collection built here is the one DBFields caches.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

    m_DbFields.Add(New DBField(TableName, Fields.FormLayoutKey.ToString, True, GetType(String), 500,
                               p_fieldDefaultValue:=DbFieldDefault.String_Empty, p_fieldDescription:="The key used by the system to identify the form and layout configuration."))
    ' Layout names are limited to 30 characters and default to empty, so a row saved without a
    ' name holds an empty string.
    m_DbFields.Add(New DBField(TableName, Fields.Layout_Name.ToString, True, GetType(String), 30,
                               p_fieldDefaultValue:=DbFieldDefault.String_Empty, p_fieldDescription:="The name of the layout defined by the user who saved it."))

    m_DbFields.Add(New DBField(TableName, Fields.Version.ToString, True, GetType(Integer),
                               p_fieldDefaultValue:=DbFieldDefault.Numeric_zero, p_fieldDescription:="The version of the form layout when this layout was saved."))

    ' The layout content is binary, so readers take it as raw bytes.
    m_DbFields.Add(New DBField(TableName, Fields.Data.ToString, True, GetType(SqlTypes.SqlBinary),
                               p_fieldDefaultValue:=DbFieldDefault.Numeric_zero, p_fieldDescription:="Provides the raw data for the form layout."))

    Return m_DbFields
  End Function


  ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    ' The composite constraint allows many rows per FormLayoutKey, but each Layout_Name only once
    ' per key. For example, key K can hold layouts "A" and "B", but a second "A" under K is
    ' rejected.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.FormLayoutKey), Fn(Fields.Layout_Name)})
  End Sub
  Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
  End Sub

  Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub

  Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString())
    End Get
  End Property
  ''' <summary>
  ''' Returns the enum member name, e.g. Fields.Layout_Name gives "Layout_Name", prefixed with
  ''' TableName and a dot when qualified. PermName is not consulted.
  ''' </summary>
  ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Dim retVal As String = WhichField.ToString
      If IncludeTableInName Then retVal = TableName & "." & retVal
      Return retVal
    End Get
  End Property

#End Region

#Region " Data Definition "
  ''' <summary>
  ''' States that use of these layouts is limited by permission; the schema itself enforces no such
  ''' check.
  ''' </summary>
  ReadOnly Property Description As String
    Get
      Return "Keeps track of shared form layouts defined by users that have permission to create shared layouts.  " &
             "Only users with permission to view shared layouts may use them."
    End Get
  End Property
  ReadOnly Property VisibleToUser As Boolean
    Get
      Return False
    End Get
  End Property
#End Region

#Region " Other Properties "
  ReadOnly Property FnData As String Implements IFormLayoutSchema.FnData
    Get
      Return Fn(Fields.Data)
    End Get
  End Property
  ReadOnly Property FnFormLayoutKey As String Implements IFormLayoutSchema.FnFormLayoutKey
    Get
      Return Fn(Fields.FormLayoutKey)
    End Get
  End Property
  ReadOnly Property FnGUID As String Implements IFormLayoutSchema.FnGUID
    Get
      Return Fn(Fields.GUID)
    End Get
  End Property

  ReadOnly Property FnVersion As String Implements IFormLayoutSchema.FnVersion
    Get
      Return Fn(Fields.Version)
    End Get
  End Property

  ''' <summary>
  ''' Paired with HasLayoutName True, so callers working through IFormLayoutSchema get a real column
  ''' here.
  ''' </summary>
  ReadOnly Property FnLayoutName As String Implements IFormLayoutSchema.FnLayoutName
    Get
      Return Fn(Fields.Layout_Name)
    End Get
  End Property
  ReadOnly Property HasLayoutName As Boolean Implements IFormLayoutSchema.HasLayoutName
    Get
      Return True
    End Get
  End Property

#End Region

End Class
End Namespace
