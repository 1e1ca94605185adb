' Defines the schema of a table holding system-wide field visibility, one row per display and
' standard field name, with no user or profile column. DBFields builds the column list once from
' the Fields enum. The constraint and relation methods name those columns through Fn. The table
' must already be in the DataSet handed to the Create methods, which find it by TableName.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.Data
Imports Unique.CUtil

Namespace Schema

  Public Class CoreDisplaySystem
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition


#Region "Table Properties"


    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim props As New MetaSchemaProperties
      props.ActionClass.Add("Users")
      Return props
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property
#End Region

#Region "Build Columns"
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' Enum member names double as column names, so changing one changes the schema and every Fn
      ' and DBFieldItem lookup.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.DisplayGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Relates to the display key for this display.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.Standard_Field_Name.ToString, True, GetType(String), 256, DbFieldDefault.NoDefault, , , , "The standard caption for the field being customized.", , , , , Nothing))
      ' The column's description says that a False value here overrides profile and user
      ' visibility.
      m_DbFields.Add(New DBField(TableName, Fields.Visible.ToString, True, GetType(Boolean), , DbFieldDefault.NoDefault, , , , "Determines whether or not this field should be visible at the system level.  If False, this setting overrides both profile and user visibility preferences.  If True, then this setting never overrides profile and user preferences.", , , , , Nothing))

      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The first read builds the collection and later reads return the same instance.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

#End Region

#Region "Constraints and Indexes"
    ''' <summary>
    ''' With no user or profile key, the composite constraint allows one system setting per field
    ''' name per display. GUID stays unique separately.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      'Unique Indexes

      CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.DisplayGUID), Fn(Fields.Standard_Field_Name))
      CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' This is the only relation, to the display key table, with Rule.None for both rules.
      CoreDisplayKey.RelateToGUID(dsNew, TableName, Fn(CoreDisplaySystem.Fields.DisplayGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' No indexes are created for this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region

#Region "Column Properties"

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields.Item(WhichField.ToString)
      End Get
    End Property

    'Returns the full path of the field enumeration.
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim FieldName As String = WhichField.ToString
        ' Fn(Fields.DisplayGUID, True) returns TableName followed by ".DisplayGUID". Otherwise it
        ' returns just "DisplayGUID".
        If IncludeTableInName = True Then
          FieldName = TableName & "." & FieldName
        End If
        Return FieldName

      End Get
    End Property

#End Region

#Region "Enums"


    Enum Fields
      GUID
      DisplayGUID
      Standard_Field_Name
      Visible
    End Enum


#End Region

#Region "Description"
    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of display customization at the system level."
      End Get
    End Property
#End Region

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return False
      End Get
    End Property
  End Class
End Namespace
