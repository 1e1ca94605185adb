' Defines the table holding one row of default location values (site, building, floor, room) per
' bulk import project. Column names come from the Fields enum, DBFields builds and caches the
' column collection on first access, and Fn turns an enum member into a column name. The building
' column carries a filter keyed on the site column of the same row. The only foreign key is to the
' parent project, with cascading update and delete.
Option Strict On
Imports System.Data.SqlClient
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.APIBase.Schema.Meta
Imports Unique.CoreBase
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' Provides default values for location fields on BulkImportProject records to use during the import process.
''' </summary>
Partial Public Class BulkImportProjectLocationDefault
   Implements IClsDatabaseSchema, IClsDataDefinition

   ''' <summary>
   ''' Returns a new object on each call, listing BulkImportProject as the action class; nothing is
   ''' cached.
   ''' </summary>
   Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim props As New MetaSchemaProperties
      props.ActionClass.Add(NameOf(BulkImportProject))

      Return props
   End Function

   Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return BulkImportProjectLocationDefault.TblName
      End Get
   End Property


   ''' <summary>
   ''' Builds the collection into m_DbFields and returns it. Fn only reads the enum name here, so
   ''' calling it mid-build does not touch DBFields.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewID))
      m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), _
                                 , , , , DBField.SqlAggregateType.NotSpecified, _
                                 "Reference to the parent import project."))
      ' Optional site reference, which also feeds the building filter built next.
      m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), _
                                 , , Site.GUIDRelationship("Site", False), , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines the default site that will be the default value if no site is specified in the import."))
      ' The Values filter is keyed on the SiteGUID column, so the building choices depend on the
      ' site value held in the same row. Building's GUID relationship is then set as the filter's
      ' secondary relationship.
      Dim FilterBuilding As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Values, New String() _
                                                                 {Fn(Fields.SiteGUID)})
      FilterBuilding.SecondarySchemaRelationship = Building.GUIDRelationship(True, Nothing)
      ' The building relationship goes through BuildingSiteView rather than straight to Building,
      ' with FilterBuilding passed as the last argument.
      m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(System.Guid), _
                                 , , View.BuildingSiteView.GUIDRelationship, , DBField.SqlAggregateType.NotSpecified, _
                                 "Identifies the Building", , , , FilterBuilding))
      ' Floor and Room are free-text columns declared with a size of 25 and no default.
      m_DbFields.Add(New DBField(TableName, Fields.Floor.ToString, False, GetType(System.String), _
                                 25, , , , _
                                 DBField.SqlAggregateType.NotSpecified, _
                                 "Provides information about location - Identifies Floor."))
      m_DbFields.Add(New DBField(TableName, Fields.Room.ToString, False, GetType(System.String), _
                                 25, , , , _
                                 DBField.SqlAggregateType.NotSpecified, _
                                 "Provides information about location - Identifies Room."))

      Return m_DbFields
   End Function

   ''' <summary>
   ''' Built once on first read via GetFields and reused afterwards.
   ''' </summary>
   Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
         End If
         Return m_DbFields
      End Get
   End Property


   ''' <summary>
   ''' Separate unique constraints on GUID and BulkImportProjectGUID, so each project has at most
   ''' one location-default row.
   ''' </summary>
   Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                             {Fn(Fields.GUID)})
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                             {Fn(Fields.BulkImportProjectGUID)})
   End Sub

   ''' <summary>
   ''' Only the project link gets a foreign key. SiteGUID and BuildingGUID are tied to their tables
   ''' only through their field relationships.
   ''' </summary>
   Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

   End Sub

   ''' <summary>
   ''' No indexes are added for this table.
   ''' </summary>
   Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

   End Sub

   Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
      Get
         Return DBFields(WhichField.ToString)
      End Get
   End Property
   ''' <summary>
   ''' Returns the column name for a member; for example, Fn(Fields.Room, True) gives TableName
   ''' &amp; ".Room".
   ''' </summary>
   Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
         Dim TheFN As String = WhichField.ToString

         If IncludeTableInName Then
            TheFN = TableName & "." & TheFN
         End If
         Return TheFN
      End Get
   End Property

   Public ReadOnly Property Description As String
      Get
         Return "Provides default values for location fields to use during the import process."
      End Get
   End Property

   Public ReadOnly Property VisibleToUser As Boolean
      Get
         Return True
      End Get
   End Property

    ''' <summary>
    ''' Member text is the column name, so these members must stay in step with the Add calls in
    ''' GetFields.
    ''' </summary>
    Public Enum Fields
        GUID
        BulkImportProjectGUID
        SiteGUID
        BuildingGUID
        Floor
        Room
    End Enum
End Class
End Namespace
