' Defines the table that holds one row of facilities-import settings per bulk import project,
' along with its columns, unique constraints, foreign keys and indexes. Column names are the
' Fields enum member names, so GetFields, Fn and the default DBFieldItem property all key off the
' same strings. DBFields builds the column collection on first use and keeps it in m_DbFields for
' every later read. CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each
' look up dsNew.Tables(TableName), so the DataSet must already hold a table of that name.
Option Strict On
Imports System.Data.SqlClient
Imports System.Reflection
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.APIBase.Schema.Meta
Imports Unique.CoreBase
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' Settings related to importing facilities.
''' </summary>
Partial Public Class BulkImportProjectFacilitiesSettings
   Implements IClsDatabaseSchema, IClsDataDefinition

   ''' <summary>
   ''' Builds a fresh MetaSchemaProperties on every call and ties this table to BulkImportProject
   ''' through its ActionClass list; nothing is cached.
   ''' </summary>
   Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim props As New MetaSchemaProperties
      props.ActionClass.Add(NameOf(BulkImportProject))

      Return props
   End Function

   Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return BulkImportProjectFacilitiesSettings.TblName
      End Get
   End Property


   ''' <summary>
   ''' Rebuilds the collection from scratch, storing it in m_DbFields as it goes and returning that
   ''' same instance, so DBFields and the caller share one object. Column order follows the order of
   ''' the Add calls.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' GUID is the row identity. Its NewID default lets a row be inserted without supplying one,
      ' and CreateTableConstraints makes it unique.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewID))
      ' Link to the owning project. The unique constraint on this column limits each project to a
      ' single settings row.
      m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), _
                                 , , , , DBField.SqlAggregateType.NotSpecified, _
                                 "Reference to the parent import project."))
      ' Byte-typed option columns store an enum value, and the DropdownManagerClass names that
      ' enum so the value can be picked from its members. Unlike the action columns that follow,
      ' this one is given no DbFieldDefault.
      m_DbFields.Add(New DBField(TableName, Fields.Connectivity_Import_Option.ToString, True, GetType(System.Byte), _
                                 , , , , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines which type of connectivity data will be imported.", , _
                                 New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportProjectFacilitiesSettings.ConnectivityImportOption))))
      ' Each action column from here on defaults to Zero, so a new row starts with the stored
      ' value 0 in each of them.
      m_DbFields.Add(New DBField(TableName, Fields.Cross_Direction.ToString, True, GetType(System.Byte), _
                                 , DbFieldDefault.Zero, , , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines what order the connectivity will be imported, which varies based on the import option.", , _
                                 New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportProjectFacilitiesSettings.CrossDirection))))
      m_DbFields.Add(New DBField(TableName, Fields.Missing_Terminal_Path_Assoc_Action.ToString, True, GetType(System.Byte), _
                                 , DbFieldDefault.Zero, , , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines what happens during the import when a connectivity multiple cannot be found.", , _
                                 New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportProjectFacilitiesSettings.MissingTerminalPathAssocAction))))
      m_DbFields.Add(New DBField(TableName, Fields.Assigned_Connection_Path_Action.ToString, True, GetType(System.Byte), _
                                 , DbFieldDefault.Zero, , , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines what happens during the import when a connection path is already assigned.", , _
                                 New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportProjectFacilitiesSettings.AssignedConnectionPathAction))))
      m_DbFields.Add(New DBField(TableName, Fields.Missing_Building_Action.ToString, True, GetType(System.Byte), _
                                 , DbFieldDefault.Zero, , , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines what happens during the import when a building record does not exist in the database.", , _
                                 New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportProjectFacilitiesSettings.MissingBuildingAction))))
      ' Optional GUID pointing at a building type through the Default_Building_Type relationship.
      ' It gets both a foreign key and a non-unique index further down.
      m_DbFields.Add(New DBField(TableName, Fields.DefaultBuildingTypeGUID.ToString, False, GetType(System.Guid), _
                                 , , BuildingType.GUIDRelationship("Default_Building_Type"), , DBField.SqlAggregateType.NotSpecified, _
                                 "The default building type for building records that are created by the import."))
      m_DbFields.Add(New DBField(TableName, Fields.Missing_Terminal_Action.ToString, True, GetType(System.Byte), _
                                 , DbFieldDefault.Zero, , , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines what happens during the import when a building terminal record does not exist in the database.", , _
                                 New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportProjectFacilitiesSettings.MissingTerminalAction))))
      ' Declared with a size of 30 and no default.
      m_DbFields.Add(New DBField(TableName, Fields.Default_Terminal_Name.ToString, False, GetType(System.String), _
                                 30, , , , DBField.SqlAggregateType.NotSpecified, _
                                 "Provides the Terminal Name."))
      m_DbFields.Add(New DBField(TableName, Fields.Missing_Connection_Group_Action.ToString, True, GetType(System.Byte), _
                                 , DbFieldDefault.Zero, , , DBField.SqlAggregateType.NotSpecified, _
                                 "Determines what happens during the import when a connection group record does not exist in the database.", , _
                                 New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportProjectFacilitiesSettings.MissingConnectionGroupAction))))
      ' Mirrors DefaultBuildingTypeGUID for connection types: it is optional, related through
      ' Default_Connection_Type, and both keyed and indexed below.
      m_DbFields.Add(New DBField(TableName, Fields.DefaultConnectionTypeGUID.ToString, False, GetType(System.Guid), _
                                 , , ConnectionType.GUIDRelationship("Default_Connection_Type"), , DBField.SqlAggregateType.NotSpecified, _
                                 "The default connection type for connection group records that are created by the import."))
      ' Start and end path numbers are separate optional Int32 columns with no default value.
      m_DbFields.Add(New DBField(TableName, Fields.Default_Start_Path_Number.ToString, False, GetType(System.Int32), _
                                 , , , , DBField.SqlAggregateType.NotSpecified, _
                                 "Provides the default starting path number when creating missing connection group records."))
      m_DbFields.Add(New DBField(TableName, Fields.Default_End_Path_Number.ToString, False, GetType(System.Int32), _
                                 , , , , DBField.SqlAggregateType.NotSpecified, _
                                 "Provides the default ending path number when creating missing connection group records."))
      m_DbFields.Add(New DBField(TableName, Fields.Missing_Connection_Path_Action.ToString, True, GetType(System.Byte), _
                                 , DbFieldDefault.Zero, , , DBField.SqlAggregateType.NotSpecified, _
                                "Determines what happens during the import when a connnection path record does not exist in the database.", , _
                                New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportProjectFacilitiesSettings.MissingConnectionPathAction))))
      ' Both separators are declared with a size of 1, so each holds at most a single delimiter
      ' character.
      m_DbFields.Add(New DBField(TableName, Fields.Group_Separator.ToString, False, GetType(System.String), _
                                 1, , , , DBField.SqlAggregateType.NotSpecified, _
                                 "If connectivity data is separated by a delimiter, this is the group delimiter."))
      m_DbFields.Add(New DBField(TableName, Fields.Path_Separator.ToString, False, GetType(System.String), _
                                 1, , , , DBField.SqlAggregateType.NotSpecified, _
                                 "If connectivity path data is separated by multiple delimiters, this is the path delimiter for paths within each group."))

      Return m_DbFields
   End Function

   ''' <summary>
   ''' Lazy accessor: the first read calls GetFields, and later reads return the cached m_DbFields.
   ''' Changes to GetFields therefore only show up in a new instance.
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
   ''' These are two separate single-column unique constraints, not one composite constraint, so
   ''' GUID and BulkImportProjectGUID must each be unique on their own.
   ''' </summary>
   Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                             {Fn(Fields.GUID)})
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                             {Fn(Fields.BulkImportProjectGUID)})
   End Sub

   Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Cascade applies on both update and delete: deleting the parent project removes its
      ' settings row, and changing the project's GUID rewrites BulkImportProjectGUID.
      BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
      ' These two relations pass no rule arguments, so they take whatever rules the RelateTo
      ' methods apply by default.
      BuildingType.RelateToBuildingTypeGUID(dsNew, TableName, Fn(Fields.DefaultBuildingTypeGUID))
      ConnectionType.RelateToConnectionTypeGUID(dsNew, TableName, Fn(Fields.DefaultConnectionTypeGUID))
   End Sub

   ''' <summary>
   ''' Non-unique indexes on the two optional type references, since many settings rows can share
   ''' the same default type.
   ''' </summary>
   Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      CreateIndexNonUnique(dsNew.Tables(TableName), New String() _
                           {Fn(Fields.DefaultBuildingTypeGUID)})
      CreateIndexNonUnique(dsNew.Tables(TableName), New String() _
                           {Fn(Fields.DefaultConnectionTypeGUID)})
   End Sub

   ''' <summary>
   ''' Default property, so instance(Fields.X) returns the DBField whose name is the member's text.
   ''' The lookup goes through the lazily built DBFields.
   ''' </summary>
   Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
      Get
         Return DBFields(WhichField.ToString)
      End Get
   End Property
   ''' <summary>
   ''' Returns the enum member name as the column name, optionally qualified. For example,
   ''' Fn(Fields.Cross_Direction, True) yields TableName &amp; ".Cross_Direction".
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
         Return "Enter table description"
      End Get
   End Property

   Public ReadOnly Property VisibleToUser As Boolean
      Get
         Return True
      End Get
   End Property

    ''' <summary>
    ''' Member names double as column names via ToString, so renaming a member renames the column
    ''' and every Fn or DBFieldItem lookup that uses it.
    ''' </summary>
    Public Enum Fields
        GUID
        BulkImportProjectGUID
        Connectivity_Import_Option
        Cross_Direction
        Missing_Terminal_Path_Assoc_Action
        Assigned_Connection_Path_Action
        Missing_Building_Action
        DefaultBuildingTypeGUID
        Missing_Terminal_Action
        Default_Terminal_Name
        Missing_Connection_Group_Action
        DefaultConnectionTypeGUID
        Default_Start_Path_Number
        Default_End_Path_Number
        Missing_Connection_Path_Action
        Group_Separator
        Path_Separator
        ConnectivityImportOption
    End Enum
End Class
End Namespace
