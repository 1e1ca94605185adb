' Builds the field lists and SELECT text for views over circuit connectivity and connectivity
' import data. Each view class builds its DBFieldCollection once through GetFields, and ViewFields
' caches it in m_DbFields. CreateViewSelectQueryText then turns that same collection into the
' select list before appending FROM and the view's join chain. CircuitConnectivity writes its
' joins through DAOSqlJoin with the tables held by CircuitViewSchemaHelper; the import views
' append ADOMod join text and keyword constants. Column aliases are names of each class's field
' enum, made by Fn or ToString, which is how ViewFieldItem finds a field again by enum member.
Option Strict Off

Imports System.Text
Imports Unique.Utilities
Imports Unique.CoreBase.Root

Namespace Schema

#Region "Views"
    Partial Public Class View
        Partial Public Class CircuitConnectivity
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Returns the enum member's name with no table prefix, e.g. Circuit.Fields.GUID gives
            ''' "GUID".
            ''' </summary>
            Public Function Fn(whichField As Circuit.Fields) As String

                Return whichField.ToString

            End Function

            ''' <summary>
            ''' Gives the alias used for the view's extra columns, e.g.
            ''' AdditionalFields.Cross_Building gives "Cross_Building", the alias GetFields puts on
            ''' the terminal's building name.
            ''' </summary>
            Public Function Fn(whichField As View.CircuitConnectivity.AdditionalFields) As String

                Return whichField.ToString

            End Function

            ''' <summary>
            ''' Builds the view's columns from the tables in CircuitViewSchemaHelper, aliasing most
            ''' of them with an AdditionalFields name. The order of the Add calls is the select-list
            ''' order, because CreateViewSelectQueryText builds its SELECT clause from this
            ''' collection. Every table read here must be joined in CreateViewSelectQueryText under
            ''' the same name, or the generated SQL refers to a table that is not in the FROM
            ''' clause.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim _s As New CircuitViewSchemaHelper
                Dim _x As New DBFieldCollection
                With _x

                    .Add(_s.Circuit.DBFieldItem(Circuit.Fields.GUID))                         ' So it can be retrieved from the cross-tab pivot (0)

                    .Add(_s.CircuitType.DBFieldItem(CircuitType.Fields.Circuit_Type), _
                         CircuitConnectivity.AdditionalFields.Circuit_Type.ToString)

                    ' Site comes from the inner join on Circuit.SiteGUID, so every returned row
                    ' has a value here.
                    .Add(_s.Site.DBFieldItem(Site.Fields.Site), _
                         CircuitConnectivity.AdditionalFields.Site.ToString)

                    .Add(_s.OrgData.DBFieldItem(OrgData.Fields.Organization_Name), _
                         CircuitConnectivity.AdditionalFields.Organization_Name.ToString)

                    .Add(_s.Building.DBFieldItem(Building.Fields.Building_Name), _
                         CircuitConnectivity.AdditionalFields.Building_Name.ToString)

                    .Add(_s.Building.DBFieldItem(Building.Fields.Directory_Building_Name), _
                         CircuitConnectivity.AdditionalFields.Directory_Building_Name.ToString)

                    ' Floor and Room come from CrossMain, the cross connect reached through the
                    ' assignment, not from the terminal side.
                    .Add(_s.CrossMain.DBFieldItem(CrossConnect.Fields.Floor), _
                         CircuitConnectivity.AdditionalFields.Floor.ToString)

                    .Add(_s.CrossMain.DBFieldItem(CrossConnect.Fields.Room), _
                         CircuitConnectivity.AdditionalFields.Room.ToString)

                    .Add(_s.CrossJack.DBFieldItem(CrossJack.Fields.Jack), _
                         CircuitConnectivity.AdditionalFields.Jack.ToString, True)

                    .Add(_s.CrossMain.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_1), _
                         CircuitConnectivity.AdditionalFields.Connectivity_Misc_1.ToString, True)

                    .Add(_s.CrossMain.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_2), _
                         CircuitConnectivity.AdditionalFields.Connectivity_Misc_2.ToString, True)

                    .Add(_s.CrossMain.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_3), _
                         CircuitConnectivity.AdditionalFields.Connectivity_Misc_3.ToString, True)

                    ' The cross building corresponds to the terminal's building
                    .Add(DBFieldNewTable(_s.Building.DBFieldItem(Building.Fields.Building_Name), _
                                         _s.AltNameCrossBuilding, _
                                         CircuitConnectivity.AdditionalFields.Cross_Building.ToString))
                    ' TT 8792
                    .Add(DBFieldNewTable(_s.Building.DBFieldItem(Building.Fields.Directory_Building_Name), _
                                         _s.AltNameCrossBuilding, _
                                         CircuitConnectivity.AdditionalFields.Cross_Directory_Building_Name.ToString))

                    ' Terminal, connection and path columns come through the CrossTerminal,
                    ' CrossPath, Pair and Cable joins, all left outer, so a cross connect with no
                    ' terminal gives nulls in these columns.
                    .Add(_s.Terminal.DBFieldItem(Terminal.Fields.Terminal_Name), _
                         CircuitConnectivity.AdditionalFields.Cross_Terminal.ToString, True)

                    ' Cable is the schema helper's ConnectionGroup table, so Connection_Name here
                    ' is the group name, aliased Cross_Connection.
                    .Add(_s.Cable.DBFieldItem(ConnectionGroup.Fields.Connection_Name), _
                         CircuitConnectivity.AdditionalFields.Cross_Connection.ToString, True)

                    .Add(_s.Pair.DBFieldItem(ConnectionPath.Fields.Path_Number), _
                         CircuitConnectivity.AdditionalFields.Cross_Path_Number.ToString, True)

                    .Add(_s.CrossTerminal.DBFieldItem(CrossTerminal.Fields.Position), _
                         CircuitConnectivity.AdditionalFields.Terminal_Position.ToString, True)

                    ' Two Position columns are selected, from CrossTerminal and CrossPath; the
                    ' distinct aliases Terminal_Position and Path_Position keep them apart in the
                    ' result.
                    .Add(_s.CrossPath.DBFieldItem(CrossPath.Fields.Position), _
                         CircuitConnectivity.AdditionalFields.Path_Position.ToString, True)

                End With

                ' For view fields shared between Standalone and Customized
                Utility.TransferMissingFieldsToCollection(_x, _s.Circuit.DBFields)

                ' Below is device specific info, so do not need to add unless logic changes
                Utility.TransferMissingFieldsToCollection(_x, _s.Segment.DBFields)

                ' ViewFields keeps this collection in m_DbFields, so it is built only on the first
                ' read.
                Return _x

            End Function

            ''' <summary>
            ''' Copies a field's column name and data type but gives it another table name and
            ''' alias, so the same column can be read from a second, aliased join of its table. For
            ''' example, Building_Name rebound to AltNameCrossBuilding with alias "Cross_Building"
            ''' reads the terminal's building instead of the cross connect's.
            ''' </summary>
            Private Function DBFieldNewTable(fld As DBField, newTableName As String, newFieldName As String) As DBField

                Return New DBField(newTableName, fld.PermName, newFieldName, fld.DataType)

            End Function

            ''' <summary>
            ''' Produces the select clause, FROM, then the join chain written through DAOSqlJoin
            ''' into the same StringBuilder. The two inner joins mean a circuit appears only when
            ''' its site and circuit type rows exist. Every later join is left outer, so circuits
            ''' without segments, assignments or cross connects still appear with null connectivity
            ''' columns. Each join's first table is already in the chain, so keep that when moving
            ''' or adding joins.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText

                Get

                    ' 1024 is only the starting capacity; the builder grows as the joins are
                    ' appended.
                    Dim _s As New System.Text.StringBuilder(1024)
                    ' Reading ViewFields here builds the field cache if it is still empty, so the
                    ' select list always matches GetFields.
                    _s.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    _s.Append(FROM)
                    Dim _sh As New CircuitViewSchemaHelper
                    ' The join helper writes into _s, so the select clause and FROM must already
                    ' be in the builder before the first join.
                    With New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(_s)

                        .AddInnerJoin(_sh.Circuit.TableName, _sh.Circuit.Fn(Circuit.Fields.SiteGUID), _
                                      _sh.Site.TableName, _sh.Site.Fn(Site.Fields.GUID), _
                                      True) ' AltJoinToBaseTableBool to keep base table above

                        ' Inner, like the Site join: circuits whose CircuitTypeGUID matches no
                        ' circuit type are left out of the view.
                        .AddInnerJoin(_sh.Circuit.TableName, _sh.Circuit.Fn(Circuit.Fields.CircuitTypeGUID), _
                                      _sh.CircuitType.TableName, _sh.CircuitType.Fn(CircuitType.Fields.GUID))

                        ' Left outer so circuits without an organization stay in the view with a
                        ' null Organization_Name.
                        .AddLeftOuterJoin(_sh.Circuit.TableName, _sh.Circuit.Fn(Circuit.Fields.OrganizationGUID), _
                                          _sh.OrgData.TableName, _sh.OrgData.Fn(OrgData.Fields.GUID))

                        .AddLeftOuterJoin(_sh.Circuit.TableName, _sh.Circuit.Fn(Circuit.Fields.GUID), _
                                          _sh.Segment.TableName, _sh.Segment.Fn(Segment.Fields.GUID))

                        .AddLeftOuterJoin(_sh.Segment.TableName, _sh.Segment.Fn(Segment.Fields.GUID), _
                                          _sh.Assign.TableName, _sh.Assign.Fn(Assignment.Fields.SegmentGUID))

                        .AddLeftOuterJoin(_sh.Assign.TableName, _sh.Assign.Fn(Assignment.Fields.GUID), _
                                          _sh.CrossMain.TableName, _sh.CrossMain.Fn(CrossConnect.Fields.AssignmentGUID))

                        ' This Building join, on the cross connect's BuildingGUID, supplies
                        ' Building_Name and Directory_Building_Name; the second Building join
                        ' below is aliased so both can appear in one query.
                        .AddLeftOuterJoin(_sh.CrossMain.TableName, _sh.CrossMain.Fn(CrossConnect.Fields.BuildingGUID), _
                                          _sh.Building.TableName, _sh.Building.Fn(Building.Fields.GUID))

                        .AddLeftOuterJoin(_sh.CrossMain.TableName, _sh.CrossMain.Fn(CrossConnect.Fields.GUID), _
                                          _sh.CrossJack.TableName, _sh.CrossJack.Fn(CrossJack.Fields.CrossConnectGUID))

                        .AddLeftOuterJoin(_sh.CrossMain.TableName, _sh.CrossMain.Fn(CrossConnect.Fields.GUID), _
                                          _sh.CrossTerminal.TableName, _sh.CrossTerminal.Fn(CrossTerminal.Fields.CrossConnectGUID))

                        .AddLeftOuterJoin(_sh.CrossTerminal.TableName, _sh.CrossTerminal.Fn(CrossTerminal.Fields.GUID), _
                                          _sh.CrossPath.TableName, _sh.CrossPath.Fn(CrossPath.Fields.CrossTerminalGUID))

                        .AddLeftOuterJoin(_sh.CrossTerminal.TableName, _sh.CrossTerminal.Fn(CrossTerminal.Fields.TerminalGUID), _
                                          _sh.Terminal.TableName, _sh.Terminal.Fn(Terminal.Fields.GUID))

                        ' Second join of the Building table, under AltNameCrossBuilding; the
                        ' Cross_Building and Cross_Directory_Building_Name fields from GetFields
                        ' read from this alias.
                        .AddLeftOuterJoin(_sh.Terminal.TableName, _sh.Terminal.Fn(Terminal.Fields.BuildingGUID), _
                                          _sh.Building.TableName, _sh.Building.Fn(Building.Fields.GUID), _
                                          False, _sh.AltNameCrossBuilding) ' AltNameCrossBuilding to get the terminal's building

                        ' Pair and Cable are ConnectionPath and ConnectionGroup under
                        ' schema-helper names; they come after CrossPath because their join key
                        ' starts from it.
                        .AddLeftOuterJoin(_sh.CrossPath.TableName, _sh.CrossPath.Fn(CrossPath.Fields.ConnectionPathGUID), _
                                          _sh.Pair.TableName, _sh.Pair.Fn(ConnectionPath.Fields.GUID))

                        .AddLeftOuterJoin(_sh.Pair.TableName, _sh.Pair.Fn(ConnectionPath.Fields.ConnectionGroupGUID), _
                                          _sh.Cable.TableName, _sh.Cable.Fn(ConnectionGroup.Fields.GUID))

                    End With

                    Return _s.ToString

                End Get

            End Property

            ''' <summary>
            ''' The first read builds the list and keeps it in m_DbFields; later reads, including
            ''' the select clause, share that one collection, so a change made to it alters every
            ''' later query text.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection _
 Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get

            End Property

            Public ReadOnly Property ViewName() As String _
 Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName

                Get

                    Return ViewNameShared
                End Get

            End Property

            ''' <summary>
            ''' Names used as column aliases; renaming a member renames the view column it labels,
            ''' because aliases come from ToString.
            ''' </summary>
            Public Enum AdditionalFields

                Circuit_Type    ' circuit type
                Organization_Name
                Jack
                Cross_Connection
                Cross_Path_Number
                Cross_Terminal
                Cross_Building
                Cross_Directory_Building_Name   'TT 8792
                Assigned_Building
                Floor
                Room
                Site
                Building_Name
                Assigned_Site
                Terminal_Position
                Path_Position
                Connectivity_Misc_1
                Connectivity_Misc_2
                Connectivity_Misc_3
                Directory_Building_Name
            End Enum

        End Class


        Partial Public Class ConnectivityImportDetail
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Column aliases of the import detail view; ViewFieldItem finds fields by these names,
            ''' so each must match the alias given in GetFields.
            ''' </summary>
            Public Enum Fields

                GUID
                CrossConnectGUID
                Cross_Site
                Building_Name
                Terminal_Name
                Connection_Name
                Path_Number
                ConnectionPathGUID
                Channel_Number
                PathUsageGUID
                Import_Status
                Import_Notes
                Terminal_Position
                Path_Position
            End Enum
            ''' <summary>
            ''' Returns the member name, e.g. Fields.Terminal_Name gives "Terminal_Name".
            ''' </summary>
            Public ReadOnly Property Fn(whichField As ConnectivityImportDetail.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' Returns a new MetaSchemaProperties whose ActionClass list holds "Connectivity"; each
            ''' call builds a fresh object.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim _supportedActions As New Meta.DBSchema.MetaSchemaProperties

                With _supportedActions.ActionClass
                    .Add("Connectivity")
                End With

                Return _supportedActions

            End Function
            ''' <summary>
            ''' Appends the ConnectionGroup to ConnectionPath join, a bare right outer join keyword,
            ''' the Building, Terminal and Site joins with Terminal right outer joined to
            ''' CrossImportDetail, and finally the ON condition for the bare keyword.
            ''' CrossImportDetail sits on the right of both outer joins, so each import detail row
            ''' is kept even when its terminal or connection path is missing, with null names in
            ''' those columns.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

                Get

                    Dim _cid As New CrossImportDetail

                    Dim _b As New Building

                    Dim _t As New Terminal

                    Dim _cg As New ConnectionGroup

                    Dim _cp As New ConnectionPath

                    Dim _s As New Site
                    Dim _sql As New StringBuilder(1500)
                    _sql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    _sql.Append(FROM)
                    ' JOIN TT 11272 added right check to 4 lines below for bulk reimport
                    _sql.Append((ADOMod.SQLInnerJoin(_cg.TableName, _cg.Fn(ConnectionGroup.Fields.GUID), _
                                                    _cp.TableName, _cp.Fn(ConnectionPath.Fields.ConnectionGroupGUID), True)))
                    'TT 12616 - include terminals with no cross import in order to get all import records with null terminals
                    _sql.Append(RIGHTOUTERJOIN)
                    _sql.Append((ADOMod.SQLInnerJoin(_b.TableName, _b.Fn(Building.Fields.GUID), _
                                                    _t.TableName, _t.Fn(Terminal.Fields.BuildingGUID), True)))
                    _sql.Append((ADOMod.SQLInnerJoin(_b.TableName, _b.Fn(Building.Fields.SiteGUID), _
                                                 _s.TableName, _s.Fn(Site.Fields.GUID))))

                    ' Right outer join keeps import rows whose TerminalGUID matches no terminal;
                    ' their Building_Name, Terminal_Name and Cross_Site come back null.
                    _sql.Append((ADOMod.SQLRightOuterJoin(_t.TableName, _t.Fn(Terminal.Fields.GUID), _
                                                   _cid.TableName, _cid.Fn(CrossImportDetail.Fields.TerminalGUID))))
                    ' Condition for the bare RIGHTOUTERJOIN appended earlier; it must come last
                    ' because it refers to CrossImportDetail, which enters the query only in the
                    ' join just above.
                    _sql.Append([ON])
                    _sql.Append(_cp.Fn(ConnectionPath.Fields.GUID, True))
                    _sql.Append(EQUAL)
                    _sql.Append(_cid.Fn(CrossImportDetail.Fields.ConnectionPathGUID, True))

                    Return _sql.ToString()
                End Get

            End Property

            ''' <summary>
            ''' The first read calls GetFields; later reads return the cached collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection _
 Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get

            End Property

            ''' <summary>
            ''' Takes the GUIDs, channel, status, notes and positions straight from
            ''' CrossImportDetail and only the names (site, building, terminal, connection, path
            ''' number) from the joined tables, so only the name columns can be null when a join
            ''' finds no row. It assigns m_DbFields itself as well as returning it, so when
            ''' ViewFields stores the result again it keeps the same object.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' TT 12616 - re-wrote whole routine
                Dim _cid As New CrossImportDetail

                Dim _b As New Building

                Dim _t As New Terminal

                Dim _cg As New ConnectionGroup

                Dim _cp As New ConnectionPath

                Dim _site As New Site

                ' "unreal" views kept coming up - they had CircGUID, DirNo but null cross info
                ' was first design supposed to display ALL circuits which would cause empty cross values
                ' then when connectivity query was designed, it seems that it just use circuitGUIDs which were not null.
                ' So scrapped current design and went for a straightforward select from import detail
                m_DbFields = New DBFieldCollection

                With m_DbFields

                    ' GUID and CrossConnectGUID get their aliases through ToString, the same
                    ' strings Fn would give.
                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.GUID), View.ConnectivityImportDetail.Fields.GUID.ToString)
                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.CrossConnectGUID), View.ConnectivityImportDetail.Fields.CrossConnectGUID.ToString)

                    ' Aliased Cross_Site, so ViewFieldItem(Fields.Cross_Site) returns this Site
                    ' column.
                    .Add(_site.DBFieldItem(Site.Fields.Site), _
                              Fn(ConnectivityImportDetail.Fields.Cross_Site))
                    .Add(_b.DBFieldItem(Building.Fields.Building_Name), _
                              Fn(ConnectivityImportDetail.Fields.Building_Name))

                    .Add(_t.DBFieldItem(Terminal.Fields.Terminal_Name), _
                              Fn(ConnectivityImportDetail.Fields.Terminal_Name))
                    .Add(_cg.DBFieldItem(ConnectionGroup.Fields.Connection_Name), _
                              Fn(ConnectivityImportDetail.Fields.Connection_Name))
                    .Add(_cp.DBFieldItem(ConnectionPath.Fields.Path_Number), _
                              Fn(ConnectivityImportDetail.Fields.Path_Number))
                    ' ConnectionPathGUID is read from the import row, not from ConnectionPath, so
                    ' it keeps its value even when the path join finds nothing.
                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.ConnectionPathGUID), _
                              Fn(ConnectivityImportDetail.Fields.ConnectionPathGUID))

                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.Channel_Number), _
                              Fn(ConnectivityImportDetail.Fields.Channel_Number))

                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.PathUsageGUID), _
                       Fn(ConnectivityImportDetail.Fields.PathUsageGUID))

                    ' TT 12262
                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.Import_Status), View.ConnectivityImportDetail.Fields.Import_Status.ToString, 0)

                    ' Status and notes come from the import row alone, so every import record
                    ' carries them whatever the joins match.
                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.Import_Notes), View.ConnectivityImportDetail.Fields.Import_Notes.ToString)

                    ' TT 11726
                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.Terminal_Position), _
                           Fn(ConnectivityImportDetail.Fields.Terminal_Position))
                    .Add(_cid.DBFieldItem(CrossImportDetail.Fields.Path_Position), _
                           Fn(ConnectivityImportDetail.Fields.Path_Position))


                End With
                Return m_DbFields
            End Function
            ''' <summary>
            ''' Looks a field up by enum name, e.g. Fields.Path_Number indexes the collection with
            ''' "Path_Number", the alias given to ConnectionPath.Path_Number in GetFields. If the
            ''' cache is empty, reading ViewFields fills it first, and the assignment stores that
            ''' same collection.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As ConnectivityImportDetail.Fields) As DBField
                Get
                    ' so can use in report builder
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewName() As String _
 Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName

                Get

                    Return ViewNameShared
                End Get

            End Property
        End Class
        Partial Public Class ConnectivityImportRawDetail
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Each name is both a column alias of the raw import view and the key ViewFieldItem
            ''' looks up.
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
                Connectivity_Misc_1
                Connectivity_Misc_2
                Connectivity_Misc_3
                Cross_Site
                Building_Name
                Terminal_Name
                Terminal_Position
                Connection_Name
                Path_Number
                Path_Position
                Path_Usage
                Import_Status
                Import_Notes
                ImportStatus_SortOrder
            End Enum
            Public ReadOnly Property Fn(whichField As ConnectivityImportRawDetail.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim _supportedActions As New Meta.DBSchema.MetaSchemaProperties

                With _supportedActions.ActionClass
                    .Add("Connectivity")
                End With

                Return _supportedActions

            End Function
            ''' <summary>
            ''' Starts from CrossImportRawDetail and inner joins its cross connect, that connect's
            ''' building, and Site twice: once through the raw row's SiteGUID for Cross_Site and
            ''' once, as AltSiteTable, through the building's SiteGUID for Assigned_Site. Rows
            ''' lacking any of these matches are dropped. Path usage, the assignment list view and
            ''' the cross jack are left outer, so a missing match gives null columns instead.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

                Get

                    Dim _crossImportRaw As New CrossImportRawDetail
                    Dim _assignmentList As New View.AssignmentListByType
                    Dim _site As New Site
                    Dim _building As New Building
                    Dim _crossConnect As New CrossConnect
                    Dim _crossJack As New CrossJack
                    Dim _pathusage As New PathUsage
                    Dim _sql As New StringBuilder(1500)
                    _sql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    _sql.Append(FROM)
                    _sql.Append((ADOMod.SQLInnerJoin(_crossImportRaw.TableName, _crossImportRaw.Fn(CrossImportRawDetail.Fields.CrossConnectGUID), _
                                                    _crossConnect.TableName, _crossConnect.Fn(CrossConnect.Fields.GUID), True)))

                    _sql.Append((ADOMod.SQLInnerJoin(_crossConnect.TableName, _crossConnect.Fn(CrossConnect.Fields.BuildingGUID), _
                                               _building.TableName, _building.Fn(Building.Fields.GUID))))

                    ' Plain Site join on the raw row's own site; the building's site needs the
                    ' AltSiteTable alias below because Site is joined twice.
                    _sql.Append((ADOMod.SQLInnerJoin(_crossImportRaw.TableName, _crossImportRaw.Fn(CrossImportRawDetail.Fields.SiteGUID), _
                                             _site.TableName, _site.Fn(Site.Fields.GUID))))



                    'TT 11880
                    _sql.Append((ADOMod.SQLInnerJoin(_building.TableName, _building.Fn(Building.Fields.SiteGUID), _
                                          _site.TableName, _site.Fn(Site.Fields.GUID), False, AltSiteTable)))
                    ' Left outer so raw rows without a path usage keep a null Path_Usage.
                    _sql.Append(ADOMod.SQLLeftOuterJoin(_crossImportRaw.TableName, _crossImportRaw.Fn(CrossImportRawDetail.Fields.PathUsageGUID), _
                        _pathusage.TableName, _pathusage.Fn(PathUsage.Fields.GUID)))
                    'JOIN TT 11192 for bulk import
                    _sql.Append(ADOMod.SQLLeftOuterJoin(_crossConnect.TableName, _crossConnect.Fn(CrossConnect.Fields.AssignmentGUID), _
                                                          _assignmentList.ViewName, _assignmentList.Fn(View.AssignmentListByType.Fields.GUID)))

                    'TT 11192 - can not rely on cross GUID because it will be the same for all imports.
                    ' But the location parameters should be the same as the cross connect 
                    _sql.Append(ADOMod.SQLLeftOuterJoin(_crossConnect.TableName, _crossConnect.Fn(CrossConnect.Fields.GUID), _
                            _crossJack.TableName, _crossJack.Fn(CrossJack.Fields.CrossConnectGUID)))
                    ' These AND terms follow the cross jack join's text directly and so extend its
                    ' join condition: a jack matches only when its building, floor and room equal
                    ' the cross connect's. For example, with the cross connect on floor 3 and its
                    ' jack recorded on floor 2 of the same building, Jack comes back null.
                    _sql.Append([AND])
                    _sql.Append(_crossConnect.Fn(CrossConnect.Fields.BuildingGUID, True))
                    _sql.Append(EQUAL)
                    _sql.Append(_crossJack.Fn(CrossJack.Fields.BuildingGUID, True))
                    _sql.Append([AND])
                    _sql.Append(_crossConnect.Fn(CrossConnect.Fields.Floor, True))
                    _sql.Append(EQUAL)
                    _sql.Append(_crossJack.Fn(CrossJack.Fields.Floor, True))
                    _sql.Append([AND])
                    _sql.Append(_crossConnect.Fn(CrossConnect.Fields.Room, True))
                    _sql.Append(EQUAL)
                    _sql.Append(_crossJack.Fn(CrossJack.Fields.Room, True))

                    Return _sql.ToString()
                End Get

            End Property

            ''' <summary>
            ''' The first read calls GetFields; later reads return the cached collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection _
 Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get

            End Property

            ''' <summary>
            ''' Selects identity, names, positions and status from the raw import row, circuit and
            ''' port details from the assignment list view, location and misc values from the cross
            ''' connect, and Jack from the location-matched cross jack.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim _crossImportRaw As New CrossImportRawDetail
                Dim _assignmentList As New View.AssignmentListByType
                Dim _site As New Site
                Dim _building As New Building
                Dim _crossConnect As New CrossConnect
                Dim _crossJack As New CrossJack
                Dim _pathusage As New PathUsage

                ' This runs before any field is read from _assignmentList. Those fields are selected
                ' against the joined view _assignmentList.ViewName, so they must resolve against it.
                Utility.UpdateDbFieldsToReferenceCurrentTable(_assignmentList)
                m_DbFields = New DBFieldCollection
                With m_DbFields

                    ' GUID and CrossConnectGUID come from the raw row, so they are present for
                    ' every row the inner joins keep.
                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.GUID), _
                              Fn(ConnectivityImportRawDetail.Fields.GUID))

                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.CrossConnectGUID), _
                              Fn(ConnectivityImportRawDetail.Fields.CrossConnectGUID))
                    ' Circuit, segment, directory number and port come through the left outer join
                    ' to the assignment list, so they are null for cross connects with no matching
                    ' assignment.
                    .Add(_assignmentList.ViewFieldItem(View.AssignmentListByType.Fields.Circuit_Name), _
                             Fn(ConnectivityImportRawDetail.Fields.Circuit_Name))
                    .Add(_assignmentList.ViewFieldItem(View.AssignmentListByType.Fields.Segment_Number), _
                             Fn(ConnectivityImportRawDetail.Fields.Segment_Number))

                    .Add(_assignmentList.ViewFieldItem(View.AssignmentListByType.Fields.Directory_Number), _
                             Fn(ConnectivityImportRawDetail.Fields.Directory_Number))

                    .Add(_assignmentList.ViewFieldItem(View.AssignmentListByType.Fields.Port_Name), _
                             Fn(ConnectivityImportRawDetail.Fields.Port_Name))

                    ' Built by hand so the column is read from the AltSiteTable alias (the
                    ' building's site) instead of the Site table, which already supplies
                    ' Cross_Site.
                    .Add(New DBField(AltSiteTable, _site.Fn(Site.Fields.Site), Fn(ConnectivityImportRawDetail.Fields.Assigned_Site), GetType(String)))
                    ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
                    .Add(New DBField(String.Empty, "NULL", Fields.ImportStatus_SortOrder.ToString, GetType(Int32)))
                    ' Assigned_Building is the cross connect's building name, while Building_Name
                    ' below is the text stored on the raw import row.
                    .Add(_building.DBFieldItem(Building.Fields.Building_Name), _
                              Fn(ConnectivityImportRawDetail.Fields.Assigned_Building))

                    .Add(_crossConnect.DBFieldItem(CrossConnect.Fields.Floor), _
                              Fn(ConnectivityImportRawDetail.Fields.Floor))
                    .Add(_crossConnect.DBFieldItem(CrossConnect.Fields.Room), _
                              Fn(ConnectivityImportRawDetail.Fields.Room))


                    ' Jack comes from the cross jack matched on building, floor and room as well
                    ' as cross connect GUID.
                    .Add(_crossJack.DBFieldItem(CrossJack.Fields.Jack), _
                         Fn(ConnectivityImportRawDetail.Fields.Jack))

                    'Replace with values from cross connect.
                    .Add(_crossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_1), _
                         Fn(ConnectivityImportRawDetail.Fields.Connectivity_Misc_1))
                    .Add(_crossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_2), _
                         Fn(ConnectivityImportRawDetail.Fields.Connectivity_Misc_2))
                    .Add(_crossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_3), _
                         Fn(ConnectivityImportRawDetail.Fields.Connectivity_Misc_3))
                    ' Cross_Site is the site named by the raw row's SiteGUID, which can differ
                    ' from Assigned_Site, the site of the cross connect's building.
                    .Add(_site.DBFieldItem(Site.Fields.Site), _
                              Fn(ConnectivityImportRawDetail.Fields.Cross_Site))
                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.Building_Name), _
                              Fn(ConnectivityImportRawDetail.Fields.Building_Name))

                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.Terminal_Name), _
                              Fn(ConnectivityImportRawDetail.Fields.Terminal_Name))
                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.Terminal_Position), _
                              Fn(ConnectivityImportRawDetail.Fields.Terminal_Position))
                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.Connection_Name), _
                              Fn(ConnectivityImportRawDetail.Fields.Connection_Name))
                    ' The raw table's Connection_Path_Number is exposed as Path_Number, so
                    ' ViewFieldItem(Fields.Path_Number) returns this field.
                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.Connection_Path_Number), _
                              Fn(ConnectivityImportRawDetail.Fields.Path_Number))
                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.Path_Position), _
                              Fn(ConnectivityImportRawDetail.Fields.Path_Position))

                    ' TT 12262
                    .Add(_pathusage.DBFieldItem(PathUsage.Fields.Path_Usage), _
                              Fn(ConnectivityImportRawDetail.Fields.Path_Usage))


                    ' Status and notes come from the raw import row itself, not from any joined
                    ' table.
                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.Import_Status), _
                              Fn(ConnectivityImportRawDetail.Fields.Import_Status))
                    .Add(_crossImportRaw.DBFieldItem(CrossImportRawDetail.Fields.Import_Notes), _
                              Fn(ConnectivityImportRawDetail.Fields.Import_Notes))
                End With
                Return m_DbFields
            End Function
            ''' <summary>
            ''' Same lookup as the import detail view: the enum name is the key, e.g.
            ''' Fields.Assigned_Site finds the AltSiteTable field by "Assigned_Site".
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As ConnectivityImportRawDetail.Fields) As DBField
                Get
                    ' so can use in report builder
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewName() As String _
 Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName

                Get

                    Return ViewNameShared
                End Get

            End Property
        End Class
        Partial Public Class ConnectivityImportByPath
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Returns the member name of the given field as the column alias.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As ConnectivityImportByPath.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' Returns a new MetaSchemaProperties whose ActionClass list holds "Connectivity".
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim _supportedActions As New Meta.DBSchema.MetaSchemaProperties

                With _supportedActions.ActionClass
                    .Add("Connectivity")
                End With

                Return _supportedActions

            End Function
            ''' <summary>
            ''' Inner joins the Connectivity view to the assignment list view on assignment GUID,
            ''' then to CrossImportDetail on the cross connect GUID. A connectivity row therefore
            ''' appears once per import detail row for its cross connect, and not at all when either
            ''' match is missing; a cross connect with two import rows yields two view rows.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

                Get

                    Dim _assignmentList As New View.AssignmentListByType
                    'TT 11192 not working fro bulk imports
                    Dim _connectivity As New View.Connectivity
                    Dim _crossImportDetail As New CrossImportDetail

                    Dim _sql As New StringBuilder(1500)
                    ' The select list comes from ViewFields, so the fields it names must belong to
                    ' the two views or CrossImportDetail joined below.
                    _sql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    _sql.Append(FROM)
                    ' TT 11192
                    _sql.Append((ADOMod.SQLInnerJoin(_connectivity.ViewName, _connectivity.Fn(View.Connectivity.Fields.AssignmentGUID), _
                                                    _assignmentList.ViewName, _assignmentList.Fn(View.AssignmentListByType.Fields.GUID), True)))
                    'JOIN to the cross connect GUID
                    _sql.Append((ADOMod.SQLInnerJoin(_connectivity.ViewName, _connectivity.Fn(View.Connectivity.Fields.GUID), _
                                                    _crossImportDetail.TableName, _crossImportDetail.Fn(CrossImportDetail.Fields.CrossConnectGUID))))
                    Return _sql.ToString()
                End Get

            End Property

            ''' <summary>
            ''' The first read builds the field list with GetFields and keeps it in m_DbFields for
            ''' the select clause and later reads.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection _
 Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get

            End Property
        End Class
    End Class
#End Region

End Namespace
