' Defines the schema for the office hunt group table: its fields, lookups, unique constraints,
' foreign keys and indexes. The field list is built lazily on first access to DBFields and cached
' in m_DbFields. Fn turns a Fields member into that field's PermName, and the constraint, key and
' index methods use it to apply themselves to the DataSet table named by TableName, so those
' tables must already exist in the DataSet. The shared helpers create a throwaway instance so
' other tables can relate to this one's GUID.
Imports Unique.Utilities
Imports Unique.Utilities.Utility

Namespace Schema
  Partial Public Class OfficeHuntGroup
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Table Definition"

    ''' <summary>
    ''' Each member's ToString is the key used to find its DBField, so renaming a member changes the
    ''' lookup key.
    ''' </summary>
    Public Enum Fields
      GUID

      Office_Hunt_Name
      Description
      SiteGUID
      SwitchGUID
    End Enum

    ''' <summary>
    ''' The only action class listed is "Switch".
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim myMetaInfo As New Meta.DBSchema.MetaSchemaProperties
      myMetaInfo.ActionClass.Add("Switch")
      Return myMetaInfo
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Assigns m_DbFields before adding anything, so Fn calls made during the build see the partly
    ''' filled collection rather than starting the build again.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' GUID gets a new Guid by default and is made unique below, so it is the row key.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

      m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), , , Site.GUIDRelationship, , , "Identifies the Site."))

      ' Fn(Fields.SiteGUID) works here only because SiteGUID was added just above. The filter
      ' limits the switches offered to those the site-based view lists for the chosen site.
      Dim myf As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.FilterMyTableFieldsWithTheseViewFields, {Fn(Fields.SiteGUID)})
      m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , View.SwitchListBySite.GUIDRelationship(), , , "Identifies the Switch", False, Nothing, False, myf))

      ' The name is limited to 10 characters and must be unique per switch.
      m_DbFields.Add(New DBField(TableName, Fields.Office_Hunt_Name.ToString, True, GetType(String), 10, , , , , "Provides the Group Name for the selected Office Hunt Group."))
      ' Unlike the other fields, this one passes False as the third argument and gives no length.
      m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Provides a Description of the selected Office Hunt Group."))

      Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Built on first read and reused afterwards.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Fn yields each field's PermName, so constraints use the stored column names, not the enum
      ' names.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
      ' The same group name may be reused on a different switch.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.[SwitchGUID]), Fn(Fields.Office_Hunt_Name))
    End Sub
    ''' <summary>
    ''' Links SwitchGUID to the Switch table and SiteGUID to the Site table.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.[SwitchGUID]))
      Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.[SiteGUID]))
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Non-unique indexes support lookups of groups by switch and by site.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.[SwitchGUID]))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.[SiteGUID]))
    End Sub
#End Region

#Region "Field Definitions"

    ''' <summary>
    ''' Default indexer, so an instance can be read as x(Fields.SiteGUID) to get that DBField.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' With IncludeTableInName True, Fields.GUID gives "&lt;TableName&gt;.&lt;PermName&gt;";
    ''' otherwise just the PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim kFieldName As String = Me.DBFields(WhichField.ToString).PermName

        If IncludeTableInName Then
          kFieldName = TableName & "." & kFieldName
        End If

        Return kFieldName
      End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Adds a foreign key from another table's column to this table's GUID. The rules default to
    ''' None, so no delete or update cascades unless the caller asks for it.
    ''' </summary>
    Friend Shared Sub RelateToOfficeHuntGroupGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_OfficeHuntGroupGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal updateRule As System.Data.Rule = System.Data.Rule.None)
      ' A new instance is needed because TableName and Fn are instance members.
      Dim [myClass] As New OfficeHuntGroup
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, [myClass].TableName, p_OfficeHuntGroupGUIDFieldToRelate, [myClass].Fn(Fields.GUID), deleteRule, "", updateRule)
    End Sub

    ''' <summary>
    ''' Lookups of this table key on GUID and display Office_Hunt_Name.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
      Dim [myClass] As New OfficeHuntGroup
      Return New Utilities.DBField.SchemaRelationship([myClass], Fields.GUID.ToString, Fields.Office_Hunt_Name.ToString)
    End Function

    ''' <summary>
    ''' Fixed text describing the table, separate from the Description field.
    ''' </summary>
    Public ReadOnly Property Description() As String
      Get
        Return "Identifies the Switch and provides the Group Name and the Description."
      End Get
    End Property

    ''' <summary>
    ''' Always True, so the table is always shown to users.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

#End Region

  End Class
End Namespace
