' Builds the definition of a database view that flattens connectivity into one row per
' cross-connect terminal. Each row carries the site, building and terminal names, the optional
' path and its connection group, the "out" and "in" multiples with their frames, and the jack.
' GetFields copies column definitions from the schema tables and files them under the names in the
' Fields enum. ViewFields caches that collection in m_DbFields, which ViewFieldItem and
' CreateViewSelectQueryText then read. The query text is the select list built from those cached
' fields, followed by a join chain in which each table is joined before any later join refers to
' it.
Imports Unique
Imports Unique.Utilities
Imports System.Text

Namespace Schema
Partial Public Class View
    ''' <quavanor date="7/25/2016">SC-12810</quavanor>
    Partial Public Class ConnectivityListView
        Implements IClsDatabaseView, IClsDataDefinition
        'This class combines all the connectivity elements (in/out multiples, in/out terminal frames, etc.) into a single table.

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Every entry is keyed by a Fields member name, either through ToString or through Fn
        ''' without the view prefix, which gives the same string. ViewFieldItem looks entries up by
        ''' that name, so a new enum member needs a matching Add here or lookups for it fail.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' TheSchema supplies the per-table definitions, including the "In" copies of
            ' ConnectionMultiple and TerminalFrame used further down.
            Dim _CCC As New TheSchema 'schema instance
            Dim _views As New DBFieldCollection
            

            'Many fields may have conflicts, and I have decided to add wholesale a table entry rather than the field(s) itself.

            _views.Add(_CCC.CrossConnect.DBFieldItem(CrossConnect.Fields.GUID), Fields.GUID.ToString)
            _views.Add(_CCC.CrossConnect.DBFieldItem(CrossConnect.Fields.AssignmentGUID), Fields.AssignmentGUID.ToString) 'CurrentConnectivityListedAssignmentGUID
            _views.Add(_CCC.Site.DBFieldItem(Site.Fields.Site), Fields.Cross_Site.ToString) 'SCT-35465
            _views.Add(_CCC.Building.DBFieldItem(Building.Fields.Building_Name), Fields.Building.ToString)
            _views.Add(_CCC.Terminal.DBFieldItem(Terminal.Fields.Terminal_Name), Fields.Terminal.ToString)
            _views.Add(_CCC.ConnectionGroup.DBFieldItem(ConnectionGroup.Fields.Connection_Name), Fields.Connection.ToString)
            _views.Add(_CCC.ConnectionPath.DBFieldItem(ConnectionPath.Fields.Path_Number), Fields.Path.ToString)
            _views.Add(_CCC.CrossPath.DBFieldItem(CrossPath.Fields.PathUsageGUID), Fields.PathUsageGUID.ToString) 'SCT-34264
            ' CrossTerminal and CrossPath both supply a Position column; the distinct keys
            ' Terminal_Position and Path_Position keep them apart in the view.
            _views.Add(_CCC.CrossTerminal.DBFieldItem(CrossTerminal.Fields.Position), Fields.Terminal_Position.ToString)
            _views.Add(_CCC.CrossPath.DBFieldItem(CrossPath.Fields.Position), Fields.Path_Position.ToString)

            'multiples 
            _views.Add(_CCC.ConnectionMultiple.DBFieldItem(ConnectionMultiple.Fields.Binding_Post), Fields.Binding_Post.ToString)
            _views.Add(_CCC.TerminalFrame.DBFieldItem(TerminalFrame.Fields.Frame_Name), Fields.Frame.ToString)
            _views.Add(_CCC.ConnectionMultiple.DBFieldItem(ConnectionMultiple.Fields.Row_Number), Fields.Row.ToString)
            _views.Add(_CCC.ConnectionMultiple.DBFieldItem(ConnectionMultiple.Fields.Block_Number), Fields.Block.ToString)
            _views.Add(_CCC.ConnectionMultiple.DBFieldItem(ConnectionMultiple.Fields.Pin_Number), Fields.Pin.ToString)
            ' These five read the InConnectionMultiple and InTerminalFrame copies rather than the
            ' plain tables, matching the aliased joins at the end of the query. The In_ columns
            ' therefore describe the multiple referenced by CrossPath.InMultipleGUID, while
            ' Binding_Post, Frame, Row, Block and Pin describe the one referenced by MultipleGUID.
            _views.Add(_CCC.InConnectionMultiple.DBFieldItem(ConnectionMultiple.Fields.Binding_Post), Fields.In_Binding_Post.ToString)
            _views.Add(_CCC.InTerminalFrame.DBFieldItem(TerminalFrame.Fields.Frame_Name), Fields.In_Frame.ToString)
            _views.Add(_CCC.InConnectionMultiple.DBFieldItem(ConnectionMultiple.Fields.Row_Number), Fields.In_Row.ToString)
            _views.Add(_CCC.InConnectionMultiple.DBFieldItem(ConnectionMultiple.Fields.Block_Number), Fields.In_Block.ToString)
            _views.Add(_CCC.InConnectionMultiple.DBFieldItem(ConnectionMultiple.Fields.Pin_Number), Fields.In_Pin.ToString)
            _views.Add(_CCC.Terminal.DBFieldItem(Terminal.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
            _views.Add(_CCC.ConnectionPath.DBFieldItem(ConnectionPath.Fields.ConnectionGroupGUID), Fields.ConnectionGUID.ToString)
            _views.Add(_CCC.CrossConnect.DBFieldItem(CrossConnect.Fields.Dedicated_Plant), Fields.DedicatedPlant.ToString)
            ' From here the key comes from Fn, which returns the bare enum name when
            ' includeViewName is left False, so these keys match the ToString keys above.
            _views.Add(_CCC.CrossConnect.DBFieldItem(CrossConnect.Fields.Floor), Fn(Fields.Floor))
            _views.Add(_CCC.CrossConnect.DBFieldItem(CrossConnect.Fields.Room), Fn(Fields.Room))
            _views.Add(_CCC.CrossJack.DBFieldItem(CrossJack.Fields.Jack), Fn(Fields.Jack))
            _views.Add(_CCC.CrossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_1), Fn(Fields.Connectivity_Misc_1))
            _views.Add(_CCC.CrossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_2), Fn(Fields.Connectivity_Misc_2))
            _views.Add(_CCC.CrossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_3), Fn(Fields.Connectivity_Misc_3)) 'SCT-30403

            Return _views
        End Function
        ''' <summary>
        ''' Obtains metadata properties
        ''' </summary>
        ''' <history>
        ''' <e d="10/14/2009" 
        '''          ticket="DE8983">added meta properties method to controls exception</e>
        ''' </history>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' The only meta property set is the "Connectivity" action class; the report view below
            ' returns the same value.
            Dim _metaProperties As New Meta.DBSchema.MetaSchemaProperties
            _metaProperties.ActionClass.Add("Connectivity")
            Return _metaProperties
        End Function

        ''' <summary>
        ''' The create select query for the view. "SELECT * FROM..."
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim _tn As New TheSchema
                Dim _strQuery As New StringBuilder(1024)
                ' The select list comes from ViewFields, so reading this property also fills the
                ' m_DbFields cache when it is empty.
                _strQuery.Append(CreateSelectClause(ViewFields, databaseType))
                _strQuery.Append(FROM)

                'Joins from the Cross Connect Table:
                Dim _dao As New CoreBase.Root.DAOCore.DAOSqlJoin(_strQuery)
                ' The extra True argument appears only on this first join. Site, Building,
                ' Terminal, CrossTerminal and CrossConnect are inner-joined, so a row appears only
                ' when that whole chain matches. Every later join is a left outer join, so a
                ' cross-connect with no jack, path, group, multiple or frame still yields a row,
                ' with nulls in those columns.
                _dao.AddInnerJoin(_tn.Site.TableName, _tn.Site.Fn(Site.Fields.GUID), _tn.Building.TableName, _tn.Building.Fn(Building.Fields.SiteGUID), True)
                _dao.AddInnerJoin(_tn.Building.TableName, _tn.Building.Fn(Building.Fields.GUID), _tn.Terminal.TableName, _tn.Terminal.Fn(Terminal.Fields.BuildingGUID))
                _dao.AddInnerJoin(_tn.Terminal.TableName, _tn.Terminal.Fn(Terminal.Fields.GUID), _tn.CrossTerminal.TableName, _tn.CrossTerminal.Fn(CrossTerminal.Fields.TerminalGUID))
                _dao.AddInnerJoin(_tn.CrossTerminal.TableName, _tn.CrossTerminal.Fn(CrossTerminal.Fields.CrossConnectGUID), _tn.CrossConnect.TableName, _tn.CrossConnect.Fn(CrossConnect.Fields.GUID))
                _dao.AddLeftOuterJoin(_tn.CrossConnect.TableName, _tn.CrossConnect.Fn(CrossConnect.Fields.GUID), _tn.CrossJack.TableName, _tn.CrossJack.Fn(CrossJack.Fields.CrossConnectGUID))

                ' Each join's left table must already be joined: CrossPath hangs off
                ' CrossTerminal, ConnectionPath off CrossPath, and ConnectionGroup off
                ' ConnectionPath. Reordering these lines would refer to a table not yet in the
                ' FROM clause.
                _dao.AddLeftOuterJoin(_tn.CrossTerminal.TableName, _tn.CrossTerminal.Fn(CrossTerminal.Fields.GUID), _tn.CrossPath.TableName, _tn.CrossPath.Fn(CrossPath.Fields.CrossTerminalGUID))
                _dao.AddLeftOuterJoin(_tn.CrossPath.TableName, _tn.CrossPath.Fn(CrossPath.Fields.ConnectionPathGUID), _tn.ConnectionPath.TableName, _tn.ConnectionPath.Fn(ConnectionPath.Fields.GUID))
                _dao.AddLeftOuterJoin(_tn.ConnectionPath.TableName, _tn.ConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID), _tn.ConnectionGroup.TableName, _tn.ConnectionGroup.Fn(ConnectionGroup.Fields.GUID))


                _dao.AddLeftOuterJoin(_tn.CrossPath.TableName, _tn.CrossPath.Fn(CrossPath.Fields.MultipleGUID), _tn.ConnectionMultiple.TableName, _tn.ConnectionMultiple.Fn(ConnectionMultiple.Fields.GUID))
                _dao.AddLeftOuterJoin(_tn.ConnectionMultiple.TableName, _tn.ConnectionMultiple.Fn(ConnectionMultiple.Fields.FrameGUID), _tn.TerminalFrame.TableName, _tn.TerminalFrame.Fn(TerminalFrame.Fields.GUID))
                'We need a second copy of the table for the "IN single' connectivity:
                _dao.AddLeftOuterJoin(_tn.CrossPath.TableName, _tn.CrossPath.Fn(CrossPath.Fields.InMultipleGUID), _tn.ConnectionMultiple.TableName, _tn.ConnectionMultiple.Fn(ConnectionMultiple.Fields.GUID), False, _tn.TnInConnectionMultiple)
                ' The left side here is the TnInConnectionMultiple alias, not the plain table, so
                ' the In frame is found from the in-multiple's FrameGUID. The second TerminalFrame
                ' copy gets the TnInTerminalFrame alias so both frames can be selected side by
                ' side.
                _dao.AddLeftOuterJoin(_tn.TnInConnectionMultiple, _tn.InConnectionMultiple.Fn(ConnectionMultiple.Fields.FrameGUID), _tn.TerminalFrame.TableName, _tn.TerminalFrame.Fn(TerminalFrame.Fields.GUID), False, _tn.TnInTerminalFrame)

                Return _strQuery.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gives a view column name for a Fields member. For example, Fn(Fields.Path) returns
        ''' "Path" and Fn(Fields.Path, True) returns "ConnectivityListView.Path"; the prefix is
        ''' literal text, not the value of ViewName.
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then Return "ConnectivityListView." & whichField.ToString
                Return whichField.ToString
            End Get
        End Property
        ''' <summary>
        ''' Builds and returns the per table field collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' GetFields runs only while the cache is empty, so later calls return the same
                ' collection instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Filling the cache through ViewFields keeps GetFields as the one place the
                ' collection is built. The lookup then uses the enum name, the same key GetFields
                ' used.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
     
        
        ''' <summary>
        ''' Each member name serves both as the lookup key and, through Fn, as the view column name.
        ''' ConnectivityReportView refers to several of these names through Fn and
        ''' Fields.Cross_Site.ToString, so renaming a member here changes what it finds.
        ''' </summary>
        Public Enum Fields
            GUID
            AssignmentGUID
            Cross_Site
            Building
            Terminal
            Connection
            Path
            PathUsageGUID
            Terminal_Position
            Path_Position
            Binding_Post
            Frame
            Row
            Block
            Pin
            In_Binding_Post
            In_Frame
            In_Row
            In_Block
            In_Pin
            BuildingGUID
            ConnectionGUID
            DedicatedPlant
            Floor
            Room
            Jack
            Connectivity_Misc_1
            Connectivity_Misc_2
            Connectivity_Misc_3
        End Enum
    End Class

End Class
End Namespace
