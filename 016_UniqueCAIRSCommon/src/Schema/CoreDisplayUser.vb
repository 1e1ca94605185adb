' Defines the schema of a table that lets each user hide fields on a display, one row per user,
' display and standard field name, with a Visible flag. DBFields builds the column list once from
' the Fields enum. The constraint and relation methods read column names through Fn. The Create
' methods find the table in the given DataSet by TableName, so it must be added first. This table
' defines no extra indexes.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.Data
Imports Unique.CUtil

Namespace Schema
  Public Class CoreDisplayUser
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

      ' Column names are the Fields member names, so enum and schema must change together.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Relates to the user that this display was customized for.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.DisplayGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Relates to the display key for this display.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.Standard_Field_Name.ToString, True, GetType(String), 256, DbFieldDefault.NoDefault, , , , "The standard caption for the field being customized.", , , , , Nothing))
      ' The description states that True never overrides system or profile settings, so only False
      ' has an effect at this level.
      m_DbFields.Add(New DBField(TableName, Fields.Visible.ToString, True, GetType(Boolean), , DbFieldDefault.NoDefault, , , , "Determines whether or not this field should be visible at the user level.  If True, then this setting never overrides system and profile preferences.", , , , , Nothing))
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The collection is built on first access and then reused.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

#End Region

#Region "Constraints and Indexes"
    ''' <summary>
    ''' The composite constraint allows one visibility row per user, display and field name. GUID is
    ''' also unique by itself.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      'Unique Indexes

      CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.UserGUID), Fn(Fields.DisplayGUID), Fn(Fields.Standard_Field_Name))
      CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Only DisplayGUID gets a relation here, with Rule.None for both rules. UserGUID is not
      ' related by this method.
      CoreDisplayKey.RelateToGUID(dsNew, TableName, Fn(CoreDisplayUser.Fields.DisplayGUID), Rule.None, Rule.None)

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
        ' Fn(Fields.UserGUID, True) returns TableName followed by ".UserGUID". The default returns
        ' "UserGUID".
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
      UserGUID
      DisplayGUID
      Standard_Field_Name
      Visible
    End Enum


#End Region

#Region "Description"
    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of display customization at the user level.  This allows individual users to hide fields that they don't want to see."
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
