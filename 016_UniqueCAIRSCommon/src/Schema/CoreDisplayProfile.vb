' Defines the schema of a table holding profile-level field settings for displays, with one row
' per display, profile and standard field name, each carrying Visible and Read_Only flags.
' DBFields builds its column list once from the Fields enum. The constraint and relation builders
' name columns through Fn, so column names and enum members must stay identical. The Create
' methods need the table already present in the DataSet passed to them, found by TableName. This
' table defines no extra indexes.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.Data
Imports Unique.CUtil

Namespace Schema
  Public Class CoreDisplayProfile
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

      ' Column names come from the enum member names, which DBFieldItem relies on for lookup.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Relates to the profile that this display was customized for.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.DisplayGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Relates to the display key for this display.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.Standard_Field_Name.ToString, True, GetType(String), 256, DbFieldDefault.NoDefault, , , , "The standard caption for the field being customized.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.Visible.ToString, True, GetType(Boolean), , DbFieldDefault.NoDefault, , , , "Determines whether or not this field should be visible at the profile level.  Higher profiles in the user profile list take precedence over lower ones in the list.  If False, this setting overrides both system and user visibility preferences.  If True, then this setting never overrides system and user preferences.", , , , , Nothing))
      ' The descriptions of Visible and Read_Only state that order in a user's profile list
      ' decides between profiles, but no column here records that order.
      m_DbFields.Add(New DBField(TableName, Fields.Read_Only.ToString, True, GetType(Boolean), , DbFieldDefault.NoDefault, , , , "Determines whether or not this field should be read only for users with this profile.  Higher profiles in the user profile list take precedence over lower ones in the list.", , , , , Nothing))
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The collection is built on the first read and reused afterwards.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

#End Region

#Region "Constraints and Indexes"
    ''' <summary>
    ''' The composite key lists display before profile, unlike the user tables, but it still allows
    ''' only one row per display, profile and field name. GUID is unique on its own as well.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      'Unique Indexes

      CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.DisplayGUID), Fn(Fields.ProfileGUID), Fn(Fields.Standard_Field_Name))
      CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      CoreDisplayKey.RelateToGUID(dsNew, TableName, Fn(CoreDisplayProfile.Fields.DisplayGUID), Rule.None, Rule.None)
      ' The profile relation passes Rule.Cascade for both rules, while the display relation above
      ' passes Rule.None. Changes to a profile row are therefore set to carry through to its rows
      ' here.
      Unique.CAIRS.Common.Schema.Profile.RelateToProfileGUID(dsNew, TableName, Fn(CoreDisplayProfile.Fields.ProfileGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' No indexes are added beyond those the unique constraints bring.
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
        ' Fn(Fields.Visible, True) returns TableName followed by ".Visible". Without the flag it
        ' returns "Visible".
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
      ProfileGUID
      DisplayGUID
      Standard_Field_Name
      Visible
      Read_Only
    End Enum


#End Region

#Region "Description"
    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of display customization at the profile level."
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
