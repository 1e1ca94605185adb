' Builds the column lists and the SQL SELECT text for a family of connectivity views nested in
' View, taking every table and column name from table definition classes such as CrossPath,
' CrossTerminal, CrossConnect, ConnectionPath, ConnectionGroup, ConnectionMultiple, Terminal,
' Building and Site. Each view builds its DBFieldCollection in GetFields, caches it in m_DbFields,
' and serves it through ViewFields and through ViewFieldItem, which looks a column up by the name
' of a Fields enum value. CreateViewSelectQueryText turns those fields into a SELECT with inner
' joins and, for fields marked Group or Min, a GROUP BY. ConnectivityFirstPath joins on
' ConnectivityMinimumPosition by its view name, so its SQL depends on that view being present in
' the database.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
  Partial Public Class ConnectivityPathList
    Implements IClsDatabaseView
    Implements Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' Builds the path list's columns roughly in Fields enum order: CrossPath identifiers, the
    ''' ConnectionPath group GUID, the out side from the ConnectionMultiple table, then the same
    ''' ConnectionMultiple columns again under mc_tnMultipleRenamed for the in side. Each call
    ''' replaces m_DbFields with a new collection.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection

      ' These instances are used here only for their TableName, their Fn column names and their
      ' field definitions; no rows are read through them.
      Dim crossConnectTest As New CrossPath
      Dim connectionPathTest As New ConnectionPath
      Dim mutipleTest As New ConnectionMultiple

      ' Two ways of adding a column appear below: indexing a table instance takes that table's own
      ' field definition as it stands, while New DBField gives the table name, the column, the
      ' view name, an explicit type and optionally a relationship.
      m_DbFields = New Unique.Utilities.DBFieldCollection

      'Using mergefielditem to be more refactor friendly
      m_DbFields.Add(crossConnectTest(CrossPath.Fields.GUID), Fields.GUID.ToString)

      'and some direct info from the test class
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.CrossConnectGUID), Fields.CrossConnectGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.CrossTerminalGUID), Fields.CrossTerminalGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.Position), Fields.Position.ToString, GetType(Int16)))
      ' ConnectionGUID is read from ConnectionPath rather than CrossPath and carries
      ' ConnectionGroup's GUID relationship; the same ConnectionPath column is added again further
      ' down under the ConnectionGroup name.
      m_DbFields.Add(New DBField(connectionPathTest.TableName, connectionPathTest.Fn(ConnectionPath.Fields.ConnectionGroupGUID), Fields.ConnectionGUID.ToString, GetType(System.Guid), ConnectionGroup.GUIDRelationship))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.ConnectionPathGUID), Fields.ConnectionPathGUID.ToString, GetType(System.Guid), ConnectionPath.GUIDRelationship))
      ' MultiChannelGUID and PathUsageGUID keep CrossPath's own definitions, so their type and
      ' relationship come from CrossPath rather than from this list.
      m_DbFields.Add(crossConnectTest(CrossPath.Fields.MultiChannelGUID), Fields.MultiChannelGUID.ToString)
      m_DbFields.Add(crossConnectTest(CrossPath.Fields.PathUsageGUID), Fields.PathUsageGUID.ToString)
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.MultipleGUID), Fields.MultipleGUID.ToString, GetType(System.Guid)))

      ' The out side's columns are qualified with ConnectionMultiple's own TableName; its binding
      ' post is typed Integer, while row, block and pin are typed Int16.
      m_DbFields.Add(New DBField(mutipleTest.TableName, mutipleTest.Fn(ConnectionMultiple.Fields.Binding_Post), Fields.Out_Binding_Post.ToString, GetType(Integer)))

      ' The out and in frame columns each get their own TerminalFrame relationship, built with the
      ' names "Out_Frame" and "In_Frame", so the two references to the same frame table are kept
      ' apart.
      m_DbFields.Add(New DBField(mutipleTest.TableName, mutipleTest.Fn(ConnectionMultiple.Fields.FrameGUID), Fields.OutFrameGUID.ToString, GetType(System.Guid), TerminalFrame.GUIDRelationship("Out_Frame")))
      m_DbFields.Add(New DBField(mutipleTest.TableName, mutipleTest.Fn(ConnectionMultiple.Fields.Row_Number), Fields.Out_Row.ToString, GetType(Int16)))
      m_DbFields.Add(New DBField(mutipleTest.TableName, mutipleTest.Fn(ConnectionMultiple.Fields.Block_Number), Fields.Out_Block.ToString, GetType(Int16)))
      m_DbFields.Add(New DBField(mutipleTest.TableName, mutipleTest.Fn(ConnectionMultiple.Fields.Pin_Number), Fields.Out_Pin.ToString, GetType(Int16)))

      ' InMultipleGUID still comes from CrossPath; starting with the next column,
      ' ConnectionMultiple's column names are qualified with mc_tnMultipleRenamed instead of its
      ' TableName, so the in side reads a second reference to the multiple table rather than the
      ' out side's.
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.InMultipleGUID), Fields.InMultipleGUID.ToString, GetType(System.Guid)))
      ' Same column names as the out side (terminal, path, binding post, frame, row, block, pin),
      ' kept distinct only by the table qualifier and by the In view names.
      m_DbFields.Add(New DBField(mc_tnMultipleRenamed, mutipleTest.Fn(ConnectionMultiple.Fields.TerminalGUID), Fields.InTerminalGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New DBField(mc_tnMultipleRenamed, mutipleTest.Fn(ConnectionMultiple.Fields.ConnectionPathGUID), Fields.InPathGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New DBField(mc_tnMultipleRenamed, mutipleTest.Fn(ConnectionMultiple.Fields.Binding_Post), Fields.In_Binding_Post.ToString, GetType(Integer)))
      m_DbFields.Add(New DBField(mc_tnMultipleRenamed, mutipleTest.Fn(ConnectionMultiple.Fields.FrameGUID), Fields.InFrameGUID.ToString, GetType(System.Guid), TerminalFrame.GUIDRelationship("In_Frame")))
      m_DbFields.Add(New DBField(mc_tnMultipleRenamed, mutipleTest.Fn(ConnectionMultiple.Fields.Row_Number), Fields.In_Row.ToString, GetType(Int16)))
      m_DbFields.Add(New DBField(mc_tnMultipleRenamed, mutipleTest.Fn(ConnectionMultiple.Fields.Block_Number), Fields.In_Block.ToString, GetType(Int16)))
      m_DbFields.Add(New DBField(mc_tnMultipleRenamed, mutipleTest.Fn(ConnectionMultiple.Fields.Pin_Number), Fields.In_Pin.ToString, GetType(Int16)))
      ' Columns the Connectivity DAO (018) names: the path's cable order and its connection group come from
      ' CrossPath and ConnectionPath; the terminal has no single source in this view, so it is NULL.
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.CableNumberOrder), Fields.CableNumberOrder.ToString, GetType(Int32)))
      ' The group GUID is read from ConnectionPath a second time, so ConnectionGUID and
      ' ConnectionGroup hold the same value with the same relationship.
      m_DbFields.Add(New DBField(connectionPathTest.TableName, connectionPathTest.Fn(ConnectionPath.Fields.ConnectionGroupGUID), Fields.ConnectionGroup.ToString, GetType(System.Guid), ConnectionGroup.GUIDRelationship))
      m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.TerminalGUID.ToString, GetType(Guid)))
      ' Named by the client's set management (FrmConfSetDetailsNew): the path entry's level and product.
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.EntityLevel), Fields.EntityLevel.ToString, GetType(Int16)))
      ' ProductName is the only String column in this small group; EntityLevel is Int16.
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.ProductName), Fields.ProductName.ToString, GetType(String)))
      ' Named by the client's FacilitiesConnectivityControl: the path entry's display columns (CrossPath's).
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.Reference), Fields.Reference.ToString, GetType(String)))
      ' From here to ConnectionType, every column maps a CrossPath field to the Fields value of
      ' the same name, so renaming one enum member means renaming its twin.
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.RowId), Fields.RowId.ToString, GetType(Int32)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.RowKEY), Fields.RowKEY.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceConnectGuid), Fields.SourceConnectGuid.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourcePath), Fields.SourcePath.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourcePhysicalName), Fields.SourcePhysicalName.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceBuildingDisplayName), Fields.SourceBuildingDisplayName.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceTerminalName), Fields.SourceTerminalName.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceTerminalType), Fields.SourceTerminalType.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceConnectFrame), Fields.SourceConnectFrame.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceConnectRow), Fields.SourceConnectRow.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceMedium), Fields.SourceMedium.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceBay), Fields.SourceBay.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceUnit), Fields.SourceUnit.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.SourceUserComment), Fields.SourceUserComment.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.DestinationConnectionNumber), Fields.DestinationConnectionNumber.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.DestinationPhysicalName), Fields.DestinationPhysicalName.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.DestinationBuildingDisplay), Fields.DestinationBuildingDisplay.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.DestinationConnectFrame), Fields.DestinationConnectFrame.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.DestinationConnectRow), Fields.DestinationConnectRow.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.DestinationMedium), Fields.DestinationMedium.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.DestinationUserComment), Fields.DestinationUserComment.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.connectionNumber), Fields.connectionNumber.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.inTerminal), Fields.inTerminal.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.inFrame), Fields.inFrame.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.buildingNumber), Fields.buildingNumber.ToString, GetType(String)))
      ' Types are given explicitly and are not uniform: frameType and the KEY columns are Guid,
      ' terminationDate is Date, and appearanceNumber is Int32.
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.frameType), Fields.frameType.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.terminationDate), Fields.terminationDate.ToString, GetType(Date)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.terminalTypeKEY), Fields.terminalTypeKEY.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.terminalUsageKEY), Fields.terminalUsageKEY.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.terminalAppearanceKEY), Fields.terminalAppearanceKEY.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.terminalPositionKEY), Fields.terminalPositionKEY.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.appearanceKEY), Fields.appearanceKEY.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.appearanceNumber), Fields.appearanceNumber.ToString, GetType(Int32)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.appearanceType), Fields.appearanceType.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.PoleSpecs), Fields.PoleSpecs.ToString, GetType(String)))
      m_DbFields.Add(New DBField(crossConnectTest.TableName, crossConnectTest.Fn(CrossPath.Fields.ConnectionType), Fields.ConnectionType.ToString, GetType(Guid)))

      ' The caller receives the same collection that is now cached in m_DbFields.
      Return m_DbFields

    End Function


    ''' <summary>
    ''' These are fields as they appear on the time of the render and the position is where they will appear on the view
    ''' </summary>
    Enum Fields

      ''' <summary>
      ''' Filled from CrossPath's own GUID field definition, so each row of the path list is keyed
      ''' by its path record.
      ''' </summary>
      GUID

      ''' <summary>
      ''' Guid for crossconnect id for connectivity form
      ''' </summary>
      CrossConnectGUID

      ''' <summary>
      ''' Guid for crosstermiinal
      ''' </summary>
      CrossTerminalGUID

      ''' <summary>
      ''' The position field from crosspath which is the pathposition in the telecom world
      ''' </summary>
      Position

      ''' <summary>
      ''' Connectionguid is actually connectiongroup guid
      ''' </summary>
      ConnectionGUID

      ''' <summary>
      ''' Guid for the connectionpath component
      ''' </summary>
      ConnectionPathGUID

      ''' <summary>
      ''' Guid of the related multichannel 
      ''' </summary>
      MultiChannelGUID

      ''' <summary>
      ''' Guid for pathusage
      ''' </summary>
      PathUsageGUID

      ''' <summary>
      ''' The guid for the mulitple for the outside terminal on this path.
      ''' </summary>
      MultipleGUID

      ''' <summary>
      ''' Out-side position columns come from the ConnectionMultiple table under its own name.
      ''' </summary>
      Out_Binding_Post

      OutFrameGUID
      Out_Row
      Out_Block
      Out_Pin

      ''' <summary>
      ''' Multiple guid  directly from the path record
      ''' </summary>
      InMultipleGUID

      ''' <summary>
      ''' In-side columns come from ConnectionMultiple columns qualified with mc_tnMultipleRenamed.
      ''' </summary>
      InTerminalGUID

      InPathGUID

      In_Binding_Post

      InFrameGUID
      In_Row
      In_Block
      In_Pin

        Connecting_Service
        Status_Name
        Multiple_Status_Name
        TerminalGUID
        ''' <summary>
        ''' CableNumberOrder is read from CrossPath as Int32; ConnectionGroup repeats
        ''' ConnectionGUID's source column.
        ''' </summary>
        CableNumberOrder
        ConnectionGroup
        ' Columns of CrossPath the client's set management names.
        EntityLevel
        ProductName
        ' Columns of CrossPath the client's FacilitiesConnectivityControl names.
        Reference
        RowId
        RowKEY
        SourceConnectGuid
        SourcePath
        SourcePhysicalName
        SourceBuildingDisplayName
        SourceTerminalName
        SourceTerminalType
        SourceConnectFrame
        SourceConnectRow
        SourceMedium
        SourceBay
        SourceUnit
        SourceUserComment
        DestinationConnectionNumber
        DestinationPhysicalName
        DestinationBuildingDisplay
        DestinationConnectFrame
        DestinationConnectRow
        DestinationMedium
        DestinationUserComment
        connectionNumber
        inTerminal
        inFrame
        buildingNumber
        frameType
        terminationDate
        terminalTypeKEY
        terminalUsageKEY
        terminalAppearanceKEY
        terminalPositionKEY
        appearanceKEY
        appearanceNumber
        appearanceType
        PoleSpecs
        ConnectionType
    End Enum

    ''' <summary>
    ''' Lazy cache of this view's fields; it is Nothing until GetFields or ViewFields first fills
    ''' it, and every later lookup reuses it.
    ''' </summary>
    Protected m_DbFields As Unique.Utilities.DBFieldCollection
    ''' <summary>
    ''' Looks a column up by the enum value's name, which is the name each Add call registered; for
    ''' example, Fields.Out_Row finds the entry added as "Out_Row".
    ''' </summary>
    ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property
    ''' <summary>
    ''' One shared name value answers both interfaces' view-name members.
    ''' </summary>
    ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

  End Class

#Region "Selection views"

  Partial Public Class ConnectivityConnectionPickList
    Implements IClsDatabaseView
    Implements Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' The column names of the connection pick list; each value's name is the alias used in the
    ''' generated SELECT and GROUP BY.
    ''' </summary>
    Enum Fields
      GUID

      SiteGUID

      Connection_Name

      Connection_Type 
      
      TerminalGUID

      Site

      BuildingGUID

      Building_Name

      Terminal_Name

      ''' <summary>
      ''' the guid of one of the paths. Needed for inserting connectivity
      ''' </summary>
      ConnectionPathGUID

    End Enum

    ''' <summary>
    ''' Holds no state of its own; the field list is built on first use of ViewFields.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Tags the view with the single action class "Connectivity" in its meta properties.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim metaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
      metaProperties.ActionClass.Add("Connectivity")
      Return metaProperties
    End Function

    ''' <summary>
    ''' Produces SELECT, FROM, a chain of six inner joins from ConnectionGroup out to Site, and a
    ''' GROUP BY over the view fields. Because every join is inner, a connection group is listed
    ''' only if it has a path, a multiple on that path, and a terminal, building and site behind
    ''' that multiple.
    ''' </summary>
    ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim connectionGroupTest As New ConnectionGroup
        Dim connectionPathTest As New ConnectionPath
        Dim connectionTypeTest As New ConnectionType
        Dim mutipleTest As New ConnectionMultiple
        Dim siteTest As New Site
        Dim terminalTest As New Terminal
        Dim buildingTest As New Building
        Dim sb As New System.Text.StringBuilder(1500)

        ' The column list comes from the shared View.CreateSelectClause over the same ViewFields
        ' that drive the GROUP BY, so the two clauses always name the same columns.
        sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
        sb.Append(FROM)
        ' Only this first join passes True; every later join passes False and hangs off a table
        ' that has already been joined.
        sb.Append(ADOMod.SQLInnerJoin(connectionGroupTest.TableName, connectionGroupTest.Fn(ConnectionGroup.Fields.GUID, False), connectionPathTest.TableName, connectionPathTest.Fn(ConnectionPath.Fields.ConnectionGroupGUID, False), True, Nothing, False))
        ' The connection type hangs off the group, not the path.
        sb.Append(ADOMod.SQLInnerJoin(connectionGroupTest.TableName, connectionGroupTest.Fn(ConnectionGroup.Fields.ConnectionTypeGUID, False), connectionTypeTest.TableName, connectionTypeTest.Fn(ConnectionType.Fields.GUID, False), False, Nothing, False))
        ' Each path is joined to the multiples that reference it, so a path with several multiples
        ' yields several joined rows before grouping.
        sb.Append(ADOMod.SQLInnerJoin(connectionPathTest.TableName, connectionPathTest.Fn(ConnectionPath.Fields.GUID, False), mutipleTest.TableName, mutipleTest.Fn(ConnectionMultiple.Fields.ConnectionPathGUID, False), False, Nothing, False))
        ' From each multiple the join climbs terminal, building and site, one hop per join.
        sb.Append(ADOMod.SQLInnerJoin(mutipleTest.TableName, mutipleTest.Fn(ConnectionMultiple.Fields.TerminalGUID, False), terminalTest.TableName, terminalTest.Fn(Terminal.Fields.GUID, False), False, Nothing, False))
        sb.Append(ADOMod.SQLInnerJoin(terminalTest.TableName, terminalTest.Fn(Terminal.Fields.BuildingGUID, False), buildingTest.TableName, buildingTest.Fn(Building.Fields.GUID, False), False, Nothing, False))
        sb.Append(ADOMod.SQLInnerJoin(buildingTest.TableName, buildingTest.Fn(Building.Fields.SiteGUID, False), siteTest.TableName, siteTest.Fn(Site.Fields.GUID, False), False, Nothing, False))
        ' Every field is added as a Group field, so grouping collapses the joined rows to distinct
        ' combinations. For example, one path with three multiples on two terminals yields two
        ' rows, one per terminal.
        sb.Append(View.CreateGroupByClause(ViewFields, databaseType, Nothing))
        Return sb.ToString
      End Get
    End Property

    ''' <summary>
    ''' Returns the plain column name, with no view prefix, for use as an alias or a lookup key.
    ''' </summary>
    ReadOnly Property Fn(ByVal whichField As Fields) As String
      Get
        Return whichField.ToString
      End Get
    End Property

    ''' <summary>
    ''' Builds the pick list's columns, all marked as Group, from the same seven tables that the
    ''' query joins.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection

      Dim connectionGroupTest As New ConnectionGroup
      Dim connectionPathTest As New ConnectionPath
      Dim connectionTypeTest As New ConnectionType
      Dim mutipleTest As New ConnectionMultiple
      Dim siteTest As New Site
      Dim terminalTest As New Terminal
      Dim buildingTest As New Building

      m_DbFields = New Unique.Utilities.DBFieldCollection

      'Using mergefielditem to be more refactor friendly
      m_DbFields.Add(connectionGroupTest(ConnectionGroup.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.Group)

      ' Several GUIDs are taken from the linking side of a join: SiteGUID from Building,
      ' BuildingGUID from Terminal, and TerminalGUID and ConnectionPathGUID from
      ' ConnectionMultiple. Moving one of them requires keeping its table in the join chain.
      m_DbFields.Add(buildingTest(Building.Fields.SiteGUID), Fields.SiteGUID.ToString, DBField.SqlAggregateType.Group)
      m_DbFields.Add(connectionGroupTest(ConnectionGroup.Fields.Connection_Name), Fields.Connection_Name.ToString, DBField.SqlAggregateType.Group)
      m_DbFields.Add(connectionTypeTest(ConnectionType.Fields.Connection_Type), Fields.Connection_Type.ToString, DBField.SqlAggregateType.Group)
      m_DbFields.Add(mutipleTest(ConnectionMultiple.Fields.TerminalGUID), Fields.TerminalGUID.ToString, DBField.SqlAggregateType.Group)
      m_DbFields.Add(siteTest(Site.Fields.Site), Fields.Site.ToString, DBField.SqlAggregateType.Group)
      m_DbFields.Add(terminalTest(Terminal.Fields.BuildingGUID), Fields.BuildingGUID.ToString, DBField.SqlAggregateType.Group)
      m_DbFields.Add(buildingTest(Building.Fields.Building_Name), Fields.Building_Name.ToString, DBField.SqlAggregateType.Group)
      m_DbFields.Add(terminalTest(Terminal.Fields.Terminal_Name), Fields.Terminal_Name.ToString, DBField.SqlAggregateType.Group)
      m_DbFields.Add(mutipleTest(ConnectionMultiple.Fields.ConnectionPathGUID), Fields.ConnectionPathGUID.ToString, DBField.SqlAggregateType.Group)

      ' Clears whatever relationship each copied table field definition carried, so none of the
      ' pick list's columns has a relationship.
      For Each item In m_DbFields
        item.Relationship = Nothing
      Next

      Return m_DbFields

    End Function

    ''' <summary>
    ''' Builds a relationship to this view through a throwaway instance, passing the GUID column
    ''' name first and then the name, building, terminal, site and GUID columns to carry along with
    ''' it.
    ''' </summary>
    Public Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
      Dim temp As New ConnectivityConnectionPickList
      Return New DBField.SchemaRelationship(temp, Fields.GUID.ToString, _
                                            Fields.Connection_Name.ToString, _
                                            Fields.Building_Name.ToString, _
                                            Fields.Terminal_Name.ToString, _
                                            Fields.BuildingGUID.ToString, _
                                            Fields.Site.ToString, _
                                            Fields.SiteGUID.ToString, _
                                            Fields.TerminalGUID.ToString)

    End Function

    ''' <summary>
    ''' The first read builds the list through GetFields and caches it; later reads return the same
    ''' collection.
    ''' </summary>
    ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Reaches the cache through ViewFields when it is empty, then looks the column up by the enum
    ''' value's name.
    ''' </summary>
    ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property
    ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property
  End Class

#End Region
  Partial Public Class ConnectivityMinimumPosition
    Implements IClsDatabaseView
    Implements Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' One row per cross connect, with the lowest terminal position and the lowest path position
    ''' found under it.
    ''' </summary>
    Enum Fields

      ''' <summary>
      ''' This is a crossconnect guid.
      ''' </summary>
      GUID

      ''' <summary>
      ''' The actual minimum position of the termination
      ''' </summary>
      FirstTerminalPosition

      ''' <summary>
      ''' The actual minimum position of the path
      ''' </summary>
      FirstPathPosition

    End Enum

    Public Sub New()
    End Sub

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim metaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
      metaProperties.ActionClass.Add("Connectivity")
      Return metaProperties
    End Function

    ''' <summary>
    ''' Writes the column list field by field, joins CrossPath to CrossTerminal to CrossConnect, and
    ''' groups by the Group fields only, so the Min fields become aggregates. CrossPath drives the
    ''' joins, so a terminal with no path does not count toward the minimum, and a cross connect
    ''' with no paths gives no row.
    ''' </summary>
    ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim crossconnectTest As New CrossConnect()
        Dim crossterminalTest As New CrossTerminal()
        Dim crosspathTest As New CrossPath()
        Dim fieldItem As DBField
        Dim needComma As Boolean
        Dim sb As New System.Text.StringBuilder(1500)

        sb.Append("SELECT ")
        For Each fieldItem In ViewFields
          ' needComma puts a comma before every column except the first.
          If needComma Then sb.Append(",")
          sb.Append(fieldItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          needComma = True
        Next
        sb.Append(FROM)
        ' The first join passes True and starts from CrossPath; the second join attaches
        ' CrossConnect through the terminal's CrossConnectGUID.
        sb.Append(ADOMod.SQLInnerJoin(crosspathTest.TableName, crosspathTest.Fn(CrossPath.Fields.CrossTerminalGUID, False), crossterminalTest.TableName, crossterminalTest.Fn(CrossTerminal.Fields.GUID, False), True, Nothing, False))
        sb.Append(ADOMod.SQLInnerJoin(crossterminalTest.TableName, crossterminalTest.Fn(CrossTerminal.Fields.CrossConnectGUID, False), crossconnectTest.TableName, crossconnectTest.Fn(CrossConnect.Fields.GUID, False), False, Nothing, False))
        ' Resets the comma flag so that the GROUP BY list does not begin with a comma.
        needComma = False
        sb.Append(GROUPBY)
        For Each fieldItem In ViewFields
          If fieldItem.SqlAggregateTypeValue = DBField.SqlAggregateType.Group Then
            If needComma Then sb.Append(",")
            ' Grouping uses the field's table name and PermName rather than the view alias,
            ' because the alias is not a column of the joined tables.
            sb.Append(fieldItem.TableName & "." & fieldItem.PermName)
            needComma = True
          End If
        Next
        Return sb.ToString
      End Get
    End Property

    ''' <summary>
    ''' With includeViewName the name is prefixed with "ConnectivityMinimumPosition.", so other
    ''' views can qualify this view's columns in join conditions.
    ''' </summary>
    ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "ConnectivityMinimumPosition." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property

    ''' <summary>
    ''' Example: a cross connect whose terminal at position 2 has a path at position 4, and whose
    ''' terminal at position 5 has paths at positions 1 and 3, gives the row (GUID, 2, 1).
    ''' FirstPathPosition is the lowest path position across all terminals, not on the first
    ''' terminal.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection

      Dim crossconnectTest As New CrossConnect()
      Dim crossterminalTest As New CrossTerminal()
      Dim crosspathTest As New CrossPath()

      m_DbFields = New Unique.Utilities.DBFieldCollection

      ' The cross connect GUID is the only Group field, so there is exactly one row per cross
      ' connect.
      m_DbFields.Add(New DBField(crossconnectTest.TableName, crossconnectTest.Fn(CrossConnect.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid), Nothing, DBField.SqlAggregateType.Group))
      m_DbFields.Add(New DBField(crossterminalTest.TableName, crossterminalTest.Fn(CrossTerminal.Fields.Position), Fields.FirstTerminalPosition.ToString, GetType(Int16), Nothing, DBField.SqlAggregateType.Min))
      m_DbFields.Add(New DBField(crosspathTest.TableName, crosspathTest.Fn(CrossPath.Fields.Position), Fields.FirstPathPosition.ToString, GetType(Int16), Nothing, DBField.SqlAggregateType.Min))

      Return m_DbFields

    End Function

    ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property
    ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property
  End Class

  Partial Public Class ConnectivityFirstPath
    Implements IClsDatabaseView
    Implements Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' The connection reached from each cross connect's lowest-position terminal through that
    ''' terminal's lowest-position path.
    ''' </summary>
    Enum Fields
      ''' <summary>
      ''' The actual text representation of the minimum path (GUID) connected to the minimum terminal (guid)
      ''' </summary>
      Connection_Name
      GUID
      First_Connection_Name
      First_Path_Number
    End Enum

    Public Sub New()
    End Sub

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim metaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
      metaProperties.ActionClass.Add("Connectivity")
      Return metaProperties
    End Function

    ''' <summary>
    ''' Joins the minimum-position view to CrossTerminal, keeps only the terminal at the minimum
    ''' position, joins that terminal's lowest-position path, then climbs to ConnectionPath and
    ''' ConnectionGroup for the names.
    ''' </summary>
    ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim minimumPositionView As New ConnectivityMinimumPosition()
        Dim connectionGroupTest As New ConnectionGroup()
        Dim connectionPathTest As New ConnectionPath()
        Dim crossterminalTest As New CrossTerminal()
        Dim crosspathTest As New CrossPath()
        Dim fieldItem As DBField
        Dim needComma As Boolean
        Dim sb As New System.Text.StringBuilder(1500)

        sb.Append("SELECT ")
        For Each fieldItem In ViewFields
          If needComma Then sb.Append(",")
          sb.Append(fieldItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          needComma = True
        Next
        sb.Append(FROM)
        ' Joins by the minimum-position view's name and its unqualified GUID column to each
        ' terminal of that cross connect.
        sb.Append(ADOMod.SQLInnerJoin(minimumPositionView.ViewName, minimumPositionView.Fn(ConnectivityMinimumPosition.Fields.GUID, False), crossterminalTest.TableName, crossterminalTest.Fn(CrossTerminal.Fields.CrossConnectGUID, False), True, Nothing, False))
        sb.Append([AND])
        ' AND and the comparison are appended straight after the join text, adding a second
        ' condition that keeps only the terminals whose position equals the cross connect's
        ' minimum. Two terminals sharing that position would both be kept.
        sb.Append(minimumPositionView.Fn(ConnectivityMinimumPosition.Fields.FirstTerminalPosition, True))
        sb.Append("=")
        sb.Append(crossterminalTest.Fn(CrossTerminal.Fields.Position, True))
        ' The path is matched against the lowest path position on the selected terminal.
        sb.Append(ADOMod.SQLInnerJoin(crossterminalTest.TableName, crossterminalTest.Fn(CrossTerminal.Fields.GUID, False), crosspathTest.TableName, crosspathTest.Fn(CrossPath.Fields.CrossTerminalGUID, False), False, Nothing, False))
        sb.Append([AND])
        ' A correlated subquery takes the minimum path position per terminal instead of using
        ' FirstPathPosition. In the example from the minimum-position view, terminal 2 keeps its
        ' path at position 4, whereas FirstPathPosition (1) belongs to terminal 5 and would match
        ' no path here.
        sb.Append("(SELECT MIN(" & crosspathTest.Fn(CrossPath.Fields.Position, True) & ") FROM " & crosspathTest.TableName & " WHERE " & crosspathTest.Fn(CrossPath.Fields.CrossTerminalGUID, True) & "=" & crossterminalTest.Fn(CrossTerminal.Fields.GUID, True) & ")")
        sb.Append("=")
        sb.Append(crosspathTest.Fn(CrossPath.Fields.Position, True))
        ' From the chosen path, the join climbs to ConnectionPath and then to ConnectionGroup,
        ' which supply the connection name columns.
        sb.Append(ADOMod.SQLInnerJoin(crosspathTest.TableName, crosspathTest.Fn(CrossPath.Fields.ConnectionPathGUID, False), connectionPathTest.TableName, connectionPathTest.Fn(ConnectionPath.Fields.GUID, False), False, Nothing, False))
        sb.Append(ADOMod.SQLInnerJoin(connectionPathTest.TableName, connectionPathTest.Fn(ConnectionPath.Fields.ConnectionGroupGUID, False), connectionGroupTest.TableName, connectionGroupTest.Fn(ConnectionGroup.Fields.GUID, False), False, Nothing, False))
        Return sb.ToString
      End Get
    End Property

    ReadOnly Property Fn(ByVal whichField As Fields) As String
      Get
        Return whichField.ToString
      End Get
    End Property

    ''' <summary>
    ''' Lazily builds and caches the field list on first read.
    ''' </summary>
    ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
  End Class


  'Handling of Path additional fields which are shared
  Partial Public Class ConnectivityPath


  End Class


  Partial Public Class ConnectivityMVChannel


  End Class


  Partial Public Class ConnectivityTopFrame


  End Class


#Region "Same Side additional frame view"

  Partial Public Class ConnectivitySameSide
    'This is all of the parts of the views that are used with the entire 16 parts of the connectivity form.

  End Class

#End Region

End Class
End Namespace
