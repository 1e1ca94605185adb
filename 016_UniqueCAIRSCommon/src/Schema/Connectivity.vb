' Defines the Connectivity database view, which lists each cross-connect with its building and
' site, its linked network device port and device, its assignment data and the cross jack at the
' same location. GetFields builds the column list once into m_DbFields, and ViewFields and
' ViewFieldItem both read from it. CreateViewSelectQueryText renders that list as the SELECT
' clause and appends left joins from the cross-connect table to every table the columns read from.
' Several columns carry relationships, dropdown managers and filters that tie one column's choices
' to another column's value by its view name. The class also acts as a building schema, exposing
' its building and site column names and giving the view name as its table name.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

  Partial Public Class Connectivity
    Implements IClsDatabaseView, Utilities.IClsDataDefinition, IClsBuildingSchema, IClsPrimaryRecordExternalTableDefinitionInSchema

#Region "Schema specific code"

    ''' <summary>
    ''' Registers the view's own name, "Connectivity", as an action class; ConnectivityMainWithPort
    ''' registers the same literal.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim metaprop = New MetaSchemaProperties
      metaprop.ActionClass.Add(Connectivity.ViewNameShared)
      Return metaprop
    End Function

#End Region

#Region "View interface"

    ''' <summary>
    ''' The cross-connect table is the base of the FROM clause, and every other table is
    ''' left-joined. A cross-connect with no building, port link, assignment or jack therefore still
    ''' appears, with NULL in those columns. Only the first join passes True.
    ''' </summary>
    Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim CrossConnect = New Schema.CrossConnect
        Dim CrossJack = New Schema.CrossJack

        Dim Bldg = New Schema.Building

        Dim CrossX = New Schema.CrossNetworkDevicePort
        Dim NetworkDevicePort = New Schema.NetworkDevicePort
        Dim assignmentSchema = New Schema.Assignment

        Dim sb = New StringBuilder(1500)
        sb.Append(View.CreateSelectClause(ViewFields, databaseType))

        sb.Append(FROM)
        sb.Append(ADOMod.SQLLeftOuterJoin(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.BuildingGUID), Bldg.TableName, Bldg.Fn(Schema.Building.Fields.GUID), True))
        sb.Append(ADOMod.SQLLeftOuterJoin(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.GUID), CrossX.TableName, CrossX.Fn(Schema.CrossNetworkDevicePort.Fields.CrossConnectGUID)))
        ' The port is reached through the CrossNetworkDevicePort link row, so this join must come
        ' after the one that brings in that link.
        sb.Append(ADOMod.SQLLeftOuterJoin(CrossX.TableName, CrossX.Fn(Schema.CrossNetworkDevicePort.Fields.NetworkDevicePortGUID), NetworkDevicePort.TableName, NetworkDevicePort.Fn(Schema.NetworkDevicePort.Fields.GUID)))
        sb.Append(ADOMod.SQLLeftOuterJoin(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGUID), assignmentSchema.TableName, assignmentSchema.Fn(Schema.Assignment.Fields.GUID)))
        ' A jack matches only when the cross-connect GUID, building, floor and room are all equal;
        ' under ordinary SQL equality a NULL floor or room on either side matches nothing, which
        ' leaves Jack NULL for that row.
        sb.Append(" LEFT OUTER JOIN " & CrossJack.TableName & [ON] & CrossConnect.Fn(Schema.CrossConnect.Fields.GUID, True) & "=" _
                                        & CrossJack.Fn(Schema.CrossJack.Fields.CrossConnectGUID, True) & [AND] _
                                        & CrossConnect.Fn(Schema.CrossConnect.Fields.BuildingGUID, True) & "=" _
                                        & CrossJack.Fn(Schema.CrossJack.Fields.BuildingGUID, True) & [AND] _
                                        & CrossConnect.Fn(Schema.CrossConnect.Fields.Floor, True) & "=" _
                                        & CrossJack.Fn(Schema.CrossJack.Fields.Floor, True) & [AND] _
                                        & CrossConnect.Fn(Schema.CrossConnect.Fields.Room, True) & "=" _
                                        & CrossJack.Fn(Schema.CrossJack.Fields.Room, True))

        Return sb.ToString
      End Get
    End Property

    Public ReadOnly Shared Property ViewNameShared As String = "Connectivity"

    Public ReadOnly Property ViewName As String Implements IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Floor, True) gives "Connectivity.Floor", and without the flag just
    ''' "Floor".
    ''' </summary>
    Public ReadOnly Property Fn(whichField As View.Connectivity.Fields, Optional includeTableName As Boolean = False) As String
      Get
        If includeTableName Then
          Return ViewName & "." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property

    ''' <summary>
    ''' The first call runs GetFields, which assigns m_DbFields itself; later calls return the
    ''' cached collection.
    ''' </summary>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields

      End Get
    End Property

    ''' <summary>
    ''' The order of the Add calls is the column order handed to CreateSelectClause. Each column
    ''' reads from one of the tables CreateViewSelectQueryText joins: cross-connect, building, link,
    ''' port, cross jack or assignment.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

      Dim CrossConnect = New Schema.CrossConnect
      Dim CrossJack = New Schema.CrossJack

      Dim Bldg = New Schema.Building
      Dim CrossAssignedPortToX = New Schema.CrossNetworkDevicePort
      Dim NetworkDevicePort = New Schema.NetworkDevicePort

      Dim assignmentSchema = New Schema.Assignment

      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
      ' The relationship passed as the fifth argument, here and on the following GUID columns,
      ' attaches the column to the schema whose GUID it holds.
      m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGUID), Fields.AssignmentGUID.ToString, GetType(Guid), Schema.Assignment.GUIDRelationship()))
      ' SiteGUID is read from the building row rather than the cross-connect, so it is NULL when
      ' the cross-connect has no building.
      m_DbFields.Add(New DBField(Bldg.TableName, Bldg.Fn(Schema.Building.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship("Assigned Site", False)))
      m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.BuildingGUID), Fields.BuildingGUID.ToString, GetType(Guid), Building.GUIDRelationship(True, "Assigned Building"),
                                 , , True))

      m_DbFields.Add(New DBField(CrossAssignedPortToX.TableName, CrossAssignedPortToX.Fn(Schema.CrossNetworkDevicePort.Fields.GUID), Fields.CrossNetworkGUID.ToString, GetType(Guid)))
      ' The device GUID comes from the port row joined through the link table, not from the
      ' cross-connect.
      Dim NetworkDeviceGUIDdbField = New DBField(NetworkDevicePort.TableName, NetworkDevicePort.Fn(Schema.NetworkDevicePort.Fields.NetworkDeviceGUID), Fields.NetworkDeviceGUID.ToString, GetType(Guid), Schema.NetworkDevice.GUIDRelationship())

      ' The filter names BuildingGUID by its view name, so renaming that field breaks the tie;
      ' ExcludeNullValues is set on this filter only, not on the port filter below.
      NetworkDeviceGUIDdbField.SchemaRelateFilter = New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, {Fields.BuildingGUID.ToString})
      NetworkDeviceGUIDdbField.SchemaRelateFilter.ExcludeNullValues = True
      m_DbFields.Add(NetworkDeviceGUIDdbField)


      ' The port field is tied to NetworkDeviceGUID in turn, which forms the chain building,
      ' device, port; its relationship gets an empty label, unlike the labelled site and building
      ' ones.
      Dim dbfieldNetworkDevicePort = New DBField(CrossAssignedPortToX.TableName, CrossAssignedPortToX.Fn(Schema.CrossNetworkDevicePort.Fields.NetworkDevicePortGUID), Fields.NetworkDevicePortGUID.ToString, GetType(Guid), Schema.NetworkDevicePort.GUIDRelationship(""))
      dbfieldNetworkDevicePort.DropdownManager = New Schema.NetworkDevicePort.DropdownWithStatus
      dbfieldNetworkDevicePort.SchemaRelateFilter = New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, {Fields.NetworkDeviceGUID.ToString})
      m_DbFields.Add(dbfieldNetworkDevicePort)


      ' DBFieldItem reuses the cross-connect's own column definition under the view's field name
      ' instead of building a new DBField as the lines above do.
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Alternate_Location), Fields.Alternate_Location.ToString)
      m_DbFields.Add(New DBField(Bldg.TableName, Bldg.Fn(Schema.Building.Fields.Directory_Building_Name), Fields.Directory_Building_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.Floor), Fields.Floor.ToString, GetType(String)))
      m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.Room), Fields.Room.ToString, GetType(String)))
      ' Jack comes from the cross jack joined on location, so it is NULL whenever the four-column
      ' match fails.
      m_DbFields.Add(New DBField(CrossJack.TableName, CrossJack.Fn(Schema.CrossJack.Fields.Jack), Fields.Jack.ToString, GetType(String)))


      m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.Connectivity_Misc_1), Fields.Connectivity_Misc_1.ToString, GetType(String)))
      m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.Connectivity_Misc_2), Fields.Connectivity_Misc_2.ToString, GetType(String)))
      m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.Connectivity_Misc_3), Fields.Connectivity_Misc_3.ToString, GetType(String)))
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Dedicated_Plant), Fields.Dedicated_Plant.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.DedicatedPortGUID), Fields.DedicatedPortGUID.ToString)

      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Latitude), Fields.Latitude.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Longitude), Fields.Longitude.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Elevation), Fields.Elevation.ToString)
      ' Connection_Sequence, and SetGUID further down, come from the assignment joined by the
      ' cross-connect's AssignmentGUID, so both are NULL when there is no assignment.
      m_DbFields.Add(assignmentSchema.DBFieldItem(Schema.Assignment.Fields.Connection_Sequence), Fields.Connection_Sequence.ToString)
      ' The column is stored as a Byte; the enum dropdown presents it as IncludeIn911Options
      ' members.
      Dim IncludeIn911Field = New DBField(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.Include_In_911), Fields.Include_In_911.ToString, GetType(Byte))
      IncludeIn911Field.DropdownManager = New DBField.EnumDropdownManagerClass(Of DTO.Table.CrossConnect.IncludeIn911Options)
      m_DbFields.Add(IncludeIn911Field)
      ' Named by the client's set management (FrmConfSetDetailsNew): the cross-connect's facility
      ' columns and the set of its assignment.
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.FacilityID), Fields.FacilityID.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Co), Fields.Co.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Rack), Fields.Rack.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.PortDirectoryNumber), Fields.PortDirectoryNumber.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.DesignGuid), Fields.DesignGuid.ToString)
      m_DbFields.Add(assignmentSchema.DBFieldItem(Schema.Assignment.Fields.SetGUID), Fields.SetGUID.ToString)
      ' Named by the client's FacilitiesConnectivityControl.
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.TerminalLinkGUID), Fields.TerminalLinkGUID.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.AppearanceBayNumber), Fields.AppearanceBayNumber.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.PerformBy), Fields.PerformBy.ToString)
      ' PLAN is a reserved word, so the column and its name in the view are bracketed.
      m_DbFields.Add(New DBField(CrossConnect.TableName, "[" & Fields.Plan.ToString & "]", "[" & Fields.Plan.ToString & "]", GetType(String)))
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Working), Fields.Working.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.TerminalName), Fields.TerminalName.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.ParentConnectivityGuid), Fields.ParentConnectivityGuid.ToString)
      ' Named by the client's building terminal details.
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Side), Fields.Side.ToString)
      m_DbFields.Add(CrossConnect.DBFieldItem(Schema.CrossConnect.Fields.Quantity), Fields.Quantity.ToString)
      ' Returns the same collection it stored in m_DbFields, so the assignment in ViewFields is
      ' redundant but harmless.
      Return m_DbFields

    End Function

    ''' <summary>
    ''' Fills the cache through ViewFields, then looks the field up by the enum member's name.
    ''' </summary>
    Public ReadOnly Property ViewFieldItem(whichField As View.Connectivity.Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property


    ''' <summary>
    ''' The IClsBuildingSchema members return bare column names, without the view prefix.
    ''' </summary>
    Public ReadOnly Property FnBuildingGUID As String Implements IClsBuildingSchema.FnBuildingGUID
      Get
        Return Fn(View.Connectivity.Fields.BuildingGUID, False)
      End Get
    End Property

    Public ReadOnly Property FnSiteGUID As String Implements IClsBuildingSchema.FnSiteGUID
      Get
        Return Fn(View.Connectivity.Fields.SiteGUID, False)
      End Get
    End Property

    ''' <summary>
    ''' Serves as both the building-schema table name and the data-definition name, so callers treat
    ''' the view like a table named "Connectivity".
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsBuildingSchema.TableName, Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return ViewNameShared
      End Get
    End Property

    ''' <summary>
    ''' Each call constructs a new CrossConnect definition; nothing is cached.
    ''' </summary>
    Public ReadOnly Property PrimaryRecordExternalTableDefinitionInSchema As IClsDataDefinition Implements IClsPrimaryRecordExternalTableDefinitionInSchema.PrimaryRecordExternalTableDefinitionInSchema
      Get
        Return New CrossConnect
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Cache shared by ViewFields, GetFields and ViewFieldItem; Nothing until first use.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

  End Class

End Class
End Namespace
