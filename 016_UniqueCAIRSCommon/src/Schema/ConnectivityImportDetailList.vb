' Defines a database view that lists connectivity import details together with the assignment,
' location and path usage they belong to. GetFields gathers the columns from the connectivity,
' assignment and import detail views and from the site, building and path usage tables, and
' ViewFields caches them in the shared m_DbFields. CreateViewSelectQueryText writes the SELECT
' from those cached columns, then appends the joins as plain strings from SQLInnerJoin and
' SQLLeftOuterJoin; the query has no WHERE clause.
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema

Namespace Schema
  Partial Public Class View

    <DBField_InitializeFieldNames(False)>
    Public Class ConnectivityImportDetailList
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Assigned_Site and Assigned_Building come from the site and building joined through the
      ''' BuildingGUID of the connectivity row, while Cross_Site and Building_Name come from the
      ''' import detail itself.
      ''' </summary>
      Public Enum Fields
        GUID
        CrossConnectGUID
        Circuit_Name
        Segment_Number
        Directory_Number
        Port_Name
        Assigned_Site
        Assigned_Building
        Floor
        Room
        Jack

        Cross_Site
        Building_Name
        Terminal_Name
        Terminal_Position
        Connection_Name
        Path_Number
        Path_Position
        Vendor
        Path_Usage

        Import_Status
        Import_Notes

      End Enum

      Public Sub New()
      End Sub

      Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retVar As New Meta.DBSchema.MetaSchemaProperties
        retVar.ActionClass.Add("Connectivity")

        Return retVar
      End Function

      ''' <summary>
      ''' Connectivity is the starting table. The assignment, import detail, building and site joins
      ''' are inner joins, so a connectivity row missing any of them drops out. Path usage is a left
      ''' outer join, so a missing match only leaves Path_Usage empty. A connectivity row with
      ''' several import details yields one row per detail.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim AssignmentListByType As New AssignmentListByType
          Dim Connectivity As New Connectivity
          Dim ConnectionimportDetail As New ConnectivityImportDetail
          Dim Site As New Site
          Dim PathUsage As New PathUsage
          Dim Building As New Building

          ' The capacity of 1500 is only a starting size; the StringBuilder grows if the text is
          ' longer.
          Dim CreateViewSelectQueryBuffer As New System.Text.StringBuilder(1500)

          CreateViewSelectQueryBuffer.Append(CreateSelectClause(ViewFields, databaseType))
          CreateViewSelectQueryBuffer.Append(FROM)

          CreateViewSelectQueryBuffer.Append(SQLInnerJoin(Connectivity.ViewName, Connectivity.Fn(Connectivity.Fields.AssignmentGUID), AssignmentListByType.ViewName, AssignmentListByType.Fn(AssignmentListByType.Fields.GUID), True, Nothing, False))

          CreateViewSelectQueryBuffer.Append(SQLInnerJoin(Connectivity.ViewName, Connectivity.Fn(Connectivity.Fields.GUID), ConnectionimportDetail.ViewName, ConnectionimportDetail.Fn(ConnectivityImportDetail.Fields.CrossConnectGUID), False, Nothing, False))
          CreateViewSelectQueryBuffer.Append(SQLInnerJoin(Connectivity.ViewName, Connectivity.Fn(Connectivity.Fields.BuildingGUID), Building.TableName, Building.Fn(Building.Fields.GUID), False, Nothing, False))
          ' Site is reached through the SiteGUID of Building, so this join has to come after the
          ' Building join.
          CreateViewSelectQueryBuffer.Append(SQLInnerJoin(Building.TableName, Building.Fn(Building.Fields.SiteGUID), Site.TableName, Site.Fn(Site.Fields.GUID), False, Nothing, False))

          ' Path usage is joined from the PathUsageGUID of the import detail, not from
          ' connectivity.
          CreateViewSelectQueryBuffer.Append(SQLLeftOuterJoin(ConnectionimportDetail.ViewName, ConnectionimportDetail.Fn(ConnectivityImportDetail.Fields.PathUsageGUID), PathUsage.TableName, PathUsage.Fn(PathUsage.Fields.GUID), False, Nothing))

          Return CreateViewSelectQueryBuffer.ToString
        End Get
      End Property

      ''' <summary>
      ''' Returns the bare name of the enum member; unlike the Fn of the other views here, this one
      ''' has no option to put the view name in front.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields) As String
        Get
          Return whichField.ToString
        End Get
      End Property

      ''' <summary>
      ''' m_DbFields is Shared, so the first call from any instance builds the columns, and every
      ''' later call returns that same collection.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          ' Use existing field definitions if they are already defined for instance of view object (such as from a prior call to this procedure, or by UpdateDbFieldsToReferenceCurrentTable()
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get

      End Property

      ''' <summary>
      ''' Builds the columns in enum order, each aliased by the name of its Fields member. It
      ''' assigns them to the shared m_DbFields itself before returning them, which replaces any
      ''' cached collection.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim AssignmentListByType As New AssignmentListByType
        Dim Connectivity As New Connectivity

        Dim ConnectivityImportDetail As New ConnectivityImportDetail
        Dim Site As New Site
        Dim PathUsage As New PathUsage
        Dim Building As New Building

        ' Only the three views read through ViewFieldItem get this call, and it runs before those
        ' reads; Site, Building and PathUsage are read through their default indexer instead.
        UpdateDbFieldsToReferenceCurrentTable(Connectivity)
        UpdateDbFieldsToReferenceCurrentTable(AssignmentListByType)
        UpdateDbFieldsToReferenceCurrentTable(ConnectivityImportDetail)


        m_DbFields = New DBFieldCollection
        'The fields are added here to create the VIEW, they can be from one or more tables
        With m_DbFields
          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.GUID), Fields.GUID.ToString())
          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.CrossConnectGUID), Fields.CrossConnectGUID.ToString())

          .Add(AssignmentListByType.ViewFieldItem(AssignmentListByType.Fields.Circuit_Name), Fields.Circuit_Name.ToString)
          .Add(AssignmentListByType.ViewFieldItem(AssignmentListByType.Fields.Segment_Number), Fields.Segment_Number.ToString)
          .Add(AssignmentListByType.ViewFieldItem(AssignmentListByType.Fields.Directory_Number), Fields.Directory_Number.ToString)
          .Add(AssignmentListByType.ViewFieldItem(AssignmentListByType.Fields.Port_Name), Fields.Port_Name.ToString)

          .Add(Site(Site.Fields.Site), Fields.Assigned_Site.ToString)
          .Add(Building(Building.Fields.Building_Name), Fields.Assigned_Building.ToString)
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Floor), Fields.Floor.ToString)
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Room), Fields.Room.ToString)
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Jack), Fields.Jack.ToString)

          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Cross_Site), Fields.Cross_Site.ToString)

          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Building_Name), Fields.Building_Name.ToString)
          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Terminal_Name), Fields.Terminal_Name.ToString)
          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Terminal_Position), Fields.Terminal_Position.ToString)
          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Connection_Name), Fields.Connection_Name.ToString)
          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Path_Number), Fields.Path_Number.ToString)
          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Path_Position), Fields.Path_Position.ToString)
          ' Path usage is a left outer join in the query text, so this column is null for a detail
          ' with no matching path usage.
          .Add(PathUsage(PathUsage.Fields.Path_Usage), Fields.Path_Usage.ToString)

          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Import_Status), Fields.Import_Status.ToString) 'Import Status
          .Add(ConnectivityImportDetail.ViewFieldItem(ConnectivityImportDetail.Fields.Import_Notes), Fields.Import_Notes.ToString) 'Notes

        End With

        Return m_DbFields
      End Function

      Private Shared WithEvents m_DbFields As DBFieldCollection

      ''' <summary>
      ''' Fills the shared collection through ViewFields on first use, then returns the column whose
      ''' key is the name of the enum member.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          ' Use existing field definitions if they are already defined for instance of view object (such as from a prior call to this procedure, or by UpdateDbFieldsToReferenceCurrentTable()
          If IsNothing(m_DbFields) Then m_DbFields = ViewFields
          Dim retField As DBField = m_DbFields.Item(whichField.ToString)
          Return retField
        End Get
      End Property

      Private Const ViewNameShared As String = "ConnectivityImportDetailList"

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class

  End Class

End Namespace
