' Defines the SQL text and column lists for several connectivity views. Each class pairs a SELECT,
' used when the view is created, with a DBFieldCollection that is built once and cached in
' m_DbFields. ViewFieldItem finds a column by the name of a Fields enum member, so the names given
' in a field collection must match those enum members. Classes whose SELECT reads other views
' return those views from DependentViews. BuildingTerminalConnectionPathRange reads the
' one-row-per-path-number output of BuildingTerminalConnectionPathHelper and collapses runs of
' consecutive path numbers into start and end ranges.
Imports Unique.CoreBase
Imports Unique.UtilityBase
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View


#Region "ConnectivityReportView"

        ''' <summary>
        ''' This is used for the Connectivity Report.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class ConnectivityReportView
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews


#Region " Create View Select Query "
            ''' <summary>
            ''' Builds the report SELECT over ConnectivityListView. It joins that view to itself
            ''' twice, so each row also carries its neighbours at the previous and next
            ''' Terminal_Position that share its GUID. Its assignment is added through
            ''' AssignmentListByType.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim sqlSelect As New Text.StringBuilder(1024)

                    ' This instance supplies only the view name and column names. The same view is
                    ' joined three times under the current, previous and next aliases, and every
                    ' Fn call below goes through this one instance.
                    Dim currentConnectivityListView As New View.ConnectivityListView

                    Dim currentAssignment As New View.AssignmentListByType

                    ' The select list comes from ViewFields, so the columns this view returns are
                    ' set by its field collection, not by this method.
                    sqlSelect.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    sqlSelect.Append(FROM)
                    sqlSelect.Append(currentConnectivityListView.ViewName)
                    sqlSelect.Append([AS])
                    sqlSelect.Append(CURRENT_CONNECTIVITY_LIST_VIEW)


                    ' A left outer join keeps connectivity rows that have no matching assignment;
                    ' the assignment columns are then null.
                    sqlSelect.Append(" LEFT OUTER JOIN ")
                    sqlSelect.Append(currentAssignment.ViewName)

                    sqlSelect.Append([ON])
                    sqlSelect.Append(CURRENT_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.AssignmentGUID))
                    sqlSelect.Append(EQUAL)
                    sqlSelect.Append(currentAssignment.ViewName & "." & currentAssignment.Fn(AssignmentListByType.Fields.GUID))

                    'we want to bring in the previous Connectivity list view
                    sqlSelect.Append(" LEFT OUTER JOIN ")
                    ' The previous-neighbour join is a left outer join, so a row without a
                    ' neighbour is still returned, with the previous columns null.
                    sqlSelect.Append(currentConnectivityListView.ViewName)
                    sqlSelect.Append([AS])
                    sqlSelect.Append(PREVIOUS_CONNECTIVITY_LIST_VIEW)


                    sqlSelect.Append([ON])
                    sqlSelect.Append(CURRENT_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.GUID))
                    sqlSelect.Append(EQUAL)
                    sqlSelect.Append(PREVIOUS_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.GUID))
                    sqlSelect.Append([AND])
                    sqlSelect.Append(PREVIOUS_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.Terminal_Position))
                    sqlSelect.Append(EQUAL)
                    ' The position is matched arithmetically. A current row at Terminal_Position 5
                    ' joins the row with the same GUID at position 4. A row at the lowest
                    ' position, or one with a gap below it, gets no previous row.
                    sqlSelect.Append(CURRENT_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.Terminal_Position) & " - 1 ")


                    'we also want to bring in the next  Connectivity list view
                    sqlSelect.Append(" LEFT OUTER JOIN ")
                    ' The next-neighbour join mirrors the previous one. A row at position 5 joins
                    ' the same-GUID row at position 6, and the last position yields null next
                    ' columns.
                    sqlSelect.Append(currentConnectivityListView.ViewName)
                    sqlSelect.Append([AS])
                    sqlSelect.Append(NEXT_CONNECTIVITY_LIST_VIEW)


                    sqlSelect.Append([ON])
                    sqlSelect.Append(CURRENT_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.GUID))
                    sqlSelect.Append(EQUAL)
                    sqlSelect.Append(NEXT_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.GUID))
                    sqlSelect.Append([AND])
                    sqlSelect.Append(NEXT_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.Terminal_Position))
                    sqlSelect.Append(EQUAL)
                    sqlSelect.Append(CURRENT_CONNECTIVITY_LIST_VIEW & "." & currentConnectivityListView.Fn(ConnectivityListView.Fields.Terminal_Position) & " + 1 ")

                    Return sqlSelect.ToString()

                End Get
            End Property

#End Region

            ''' <summary>
            ''' Returns the Fully Qualified Field Name - Used in agents and SQL Queries. 
            ''' </summary>
            ''' <value>String</value>
            ''' <returns>[ViewName].[FieldName]</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' The prefix is the fixed text ConnectivityReportView, not the ViewName
                    ' property. Without the flag, the bare enum member name is returned.
                    If includeViewName Then
                        Return "ConnectivityReportView." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If

                End Get

            End Property

            ''' <summary>
            ''' Returns the Database Fields as a Collection. This is used to populate the datasets.
            ''' </summary>
            ''' <value>DBFieldCollection</value>
            ''' <returns>DBFieldCollection of this list</returns>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The field collection is built on first access and then reused, so every
                    ' later caller sees the same cached collection.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = GetFields()
                    End If

                    Return Me.m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns the DBField object for a particular field in the view. The field to be returned is passed in as a parameter.
            ''' </summary>
            ''' <param name="whichField">ConnectivityReportView.Fields Enumeration - Field to get.</param>
            ''' <value>DBField Object</value>
            ''' <returns>DBField of the item requested</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Going through ViewFields fills the cache if it is empty. The lookup key is
                    ' the enum member's name, so it must match a name held in the collection.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the view's name.
            ''' </summary>
            ''' <value>String</value>
            ''' <returns>Name of the view as stored in the database.</returns>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Returns the shared view name, so every instance reports the same name.
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Lists ConnectivityListView, which the report SELECT reads under all three aliases.
            ''' </summary>
            Public Function DependentViews() As List(Of Schema.IClsDatabaseView) Implements IClsDependentViews.DependentViews

                Dim oList As New List(Of Schema.IClsDatabaseView)

                oList.Add(New Schema.View.ConnectivityListView)

                Return oList

            End Function

        End Class

#End Region


#Region "CrossConnectSetView"
        Partial Public Class CrossConnectSetView
            Implements IClsDatabaseView, IClsDataDefinition

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Tags the view with the Connectivity action class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("Connectivity")
                Return MetaSchemaProperties
            End Function

            ''' <summary>
            ''' Links each cross-connect to its assignment and then to that assignment's set. Both
            ''' joins are inner joins, so a cross-connect without an assignment, or an assignment
            ''' without a set, yields no row.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim crossConnectTable As New CrossConnect()
                    Dim assignmentTable As New Assignment()
                    Dim setMainTable As New SetMain()

                    Dim selectQuery As New Text.StringBuilder(1500)

                    selectQuery.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    selectQuery.Append(FROM)
                    ' Only this first join passes True. The next call continues from the
                    ' Assignment table this one brings in, so the two calls must stay in this
                    ' order.
                    selectQuery.Append(SQLInnerJoin(crossConnectTable.TableName, crossConnectTable.Fn(CrossConnect.Fields.AssignmentGUID), assignmentTable.TableName, assignmentTable.Fn(Assignment.Fields.GUID), True))
                    ' This join starts from Assignment.SetGUID, so it depends on the join above
                    ' already including the Assignment table.
                    selectQuery.Append(SQLInnerJoin(assignmentTable.TableName, assignmentTable.Fn(Assignment.Fields.SetGUID), setMainTable.TableName, setMainTable.Fn(SetMain.Fields.GUID)))

                    Return selectQuery.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Returns the bare column name and has no option to prefix the view name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the Database Fields as a Collection. This is used to populate the datasets.
            ''' </summary>
            ''' <value>DBFieldCollection</value>
            ''' <returns>DBFieldCollection of this list</returns>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built once on first access and reused from m_DbFields.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Builds the columns from the three joined tables and renames them to this view's
            ''' Fields names. The names must match the enum because ViewFieldItem looks columns up
            ''' by enum name. The method also stores the collection in m_DbFields itself, not only
            ''' through ViewFields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection


                Dim crossConnectTable As New CrossConnect()
                Dim assignmentTable As New Assignment()
                Dim setMainTable As New SetMain()

                m_DbFields = New DBFieldCollection()


                m_DbFields.Add(crossConnectTable(CrossConnect.Fields.GUID), CrossConnectSetView.Fields.GUID.ToString)
                ' The cross-connect's DedicatedPortGUID becomes PortGUID, kept apart from
                ' SetMainPortGUID, which is the set's own port.
                m_DbFields.Add(crossConnectTable(CrossConnect.Fields.DedicatedPortGUID), CrossConnectSetView.Fields.PortGUID.ToString)
                m_DbFields.Add(assignmentTable(Assignment.Fields.GUID), CrossConnectSetView.Fields.AssignmentGUID.ToString)
                m_DbFields.Add(setMainTable(SetMain.Fields.GUID), CrossConnectSetView.Fields.SetMainGUID.ToString)
                m_DbFields.Add(setMainTable(SetMain.Fields.PortGUID), CrossConnectSetView.Fields.SetMainPortGUID.ToString)

                Return m_DbFields

            End Function

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    ' Return the specified field from the list of fields.
                    Return m_DbFields.Item(whichField.ToString)

                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class
#End Region

   

#Region "BuildingTerminalConnectionPathHelper"
        ''' <summary>
        ''' Basically queries used to figure out Path Ranges.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class BuildingTerminalConnectionPathHelper
            Implements IClsDatabaseView, IClsDataDefinition

            Public Sub New()

            End Sub

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("Connectivity")
                Return MetaSchemaProperties
            End Function


            ''' <summary>
            ''' Returns the Database Fields as a Collection. This is used to populate the datasets.
            ''' </summary>
            ''' <value>DBFieldCollection</value>
            ''' <returns>DBFieldCollection of this list</returns>
            ''' <remarks></remarks>
            Private Function GetFields() As DBFieldCollection
                ' QuerySchema supplies the table definitions whose columns are copied into this
                ' view, giving 13 columns in all.
                Dim oQS As New QuerySchema

                Dim oFields As New DBFieldCollection

                ' The view's GUID column is the connection multiple's GUID, not the building's. It
                ' is null for a building or terminal that has no multiple.
                oFields.Add(oQS.ConnectionMultiple(ConnectionMultiple.Fields.GUID), BuildingTerminalConnectionPathHelper.Fields.GUID.ToString)
                oFields.Add(oQS.Building(Building.Fields.GUID), BuildingTerminalConnectionPathHelper.Fields.BuildingGUID.ToString)
                oFields.Add(oQS.Terminal(Terminal.Fields.GUID), BuildingTerminalConnectionPathHelper.Fields.TerminalGUID.ToString)
                oFields.Add(oQS.ConnectionGroup(ConnectionGroup.Fields.GUID), BuildingTerminalConnectionPathHelper.Fields.ConnectionGroupGUID.ToString)
                oFields.Add(oQS.ConnectionPath(ConnectionPath.Fields.GUID), BuildingTerminalConnectionPathHelper.Fields.ConnectionPathGUID.ToString)
                oFields.Add(oQS.Site(Site.Fields.Site), BuildingTerminalConnectionPathHelper.Fields.Site.ToString)
                oFields.Add(oQS.Building(Building.Fields.Building_Name), BuildingTerminalConnectionPathHelper.Fields.Building_Name.ToString)
                oFields.Add(oQS.BuildingType(BuildingType.Fields.Building_Type), BuildingTerminalConnectionPathHelper.Fields.Building_Type.ToString)
                oFields.Add(oQS.Terminal(Terminal.Fields.Terminal_Name), BuildingTerminalConnectionPathHelper.Fields.Terminal_Name.ToString)
                oFields.Add(oQS.TerminalType(TerminalType.Fields.Terminal_Type), BuildingTerminalConnectionPathHelper.Fields.Terminal_Type.ToString)
                oFields.Add(oQS.ConnectionGroup(ConnectionGroup.Fields.Connection_Name), BuildingTerminalConnectionPathHelper.Fields.Connection_Name.ToString)
                oFields.Add(oQS.ConnectionType(ConnectionType.Fields.Connection_Type), BuildingTerminalConnectionPathHelper.Fields.Connection_Type.ToString)
                ' Path_Number is the value BuildingTerminalConnectionPathRange groups into
                ' consecutive runs.
                oFields.Add(oQS.ConnectionPath(ConnectionPath.Fields.Path_Number), BuildingTerminalConnectionPathHelper.Fields.Path_Number.ToString)

                Return oFields

            End Function

            ''' <summary>
            ''' CreateViewSelectQuery()
            ''' Returns the View SELECT query that is used when creating the view.
            ''' </summary>
            ''' <value>String</value>
            ''' <remarks></remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Produces one row per building, terminal and connection multiple combination,
                    ' along with the names of the site, types, path and group.
                    Dim oQS As New QuerySchema

                    Dim oSQL As New Text.StringBuilder(1024)

                    oSQL.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    oSQL.Append(FROM)

                    ' Building is the root table. Each later join must start from a table already
                    ' joined, so the order of these calls matters. Every join is left outer, so
                    ' missing terminals, multiples, paths or groups yield nulls and never drop the
                    ' building. Only the first call passes includeFirstTable.
                    Dim sqlJoin As New Root.DAOCore.DAOSqlJoin(oSQL)
                    sqlJoin.AddLeftOuterJoin(oQS.Building.TableName, oQS.Building.Fn(Building.Fields.SiteGUID), oQS.Site.TableName, oQS.Site.Fn(Site.Fields.GUID), includeFirstTable:=True)
                    sqlJoin.AddLeftOuterJoin(oQS.Building.TableName, oQS.Building.Fn(Building.Fields.BuildingTypeGUID), oQS.BuildingType.TableName, oQS.BuildingType.Fn(BuildingType.Fields.GUID))
                    sqlJoin.AddLeftOuterJoin(oQS.Building.TableName, oQS.Building.Fn(Building.Fields.GUID), oQS.Terminal.TableName, oQS.Terminal.Fn(Terminal.Fields.BuildingGUID))
                    sqlJoin.AddLeftOuterJoin(oQS.Terminal.TableName, oQS.Terminal.Fn(Terminal.Fields.TerminalTypeGUID), oQS.TerminalType.TableName, oQS.TerminalType.Fn(TerminalType.Fields.GUID))
                    ' This join fans out rows. A terminal with three connection multiples gives
                    ' three rows, each carrying its own path and path number.
                    sqlJoin.AddLeftOuterJoin(oQS.Terminal.TableName, oQS.Terminal.Fn(Terminal.Fields.GUID), oQS.ConnectionMultiple.TableName, oQS.ConnectionMultiple.Fn(ConnectionMultiple.Fields.TerminalGUID))
                    sqlJoin.AddLeftOuterJoin(oQS.ConnectionMultiple.TableName, oQS.ConnectionMultiple.Fn(ConnectionMultiple.Fields.ConnectionPathGUID), oQS.ConnectionPath.TableName, oQS.ConnectionPath.Fn(ConnectionPath.Fields.GUID))
                    sqlJoin.AddLeftOuterJoin(oQS.ConnectionPath.TableName, oQS.ConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID), oQS.ConnectionGroup.TableName, oQS.ConnectionGroup.Fn(ConnectionGroup.Fields.GUID))
                    sqlJoin.AddLeftOuterJoin(oQS.ConnectionGroup.TableName, oQS.ConnectionGroup.Fn(ConnectionGroup.Fields.ConnectionTypeGUID), oQS.ConnectionType.TableName, oQS.ConnectionType.Fn(ConnectionType.Fields.GUID))
                    Return oSQL.ToString

                End Get
            End Property

            ''' <summary>
            ''' Returns the view's name.
            ''' </summary>
            ''' <value>String</value>
            ''' <returns>Name of the view as stored in the database.</returns>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared

                End Get
            End Property


            ''' <summary>
            ''' Returns the Fully Qualified Field Name - Used in agents and SQL Queries. 
            ''' </summary>
            ''' <value>String</value>
            ''' <returns>[TableName].[FieldName]</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Prefixes the ViewName property when asked; otherwise returns the bare enum
                    ' member name.
                    If includeViewName Then
                        Return ViewName & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If

                End Get

            End Property

            ''' <summary>
            ''' Returns the Database Fields as a Collection.
            ''' </summary>
            ''' <value>DBFieldCollection</value>
            ''' <returns>DBFieldCollection of this view</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built once through GetFields and then served from the cache.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = GetFields()
                    End If

                    Return Me.m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Returns the DBField object for a particular field in the view. The field to be returned is passed in as a parameter.
            ''' </summary>
            ''' <param name="whichField">BuildingTerminalConnectionPathHelper.Fields Enumeration - Field to get.</param>
            ''' <value>DBField Object</value>
            ''' <returns>DBField of the item requested</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Fills the cache through ViewFields if needed, then looks the column up by
                    ' the enum member's name.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

        End Class
#End Region

#Region "BuildingTerminalConnectionPathRange"
        Partial Public Class BuildingTerminalConnectionPathRange
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

            ''' <summary>
            ''' Stores each column's bare name in members that CreateViewSelectQueryText feeds to
            ''' String.Format. This lets the SQL template use plain names without table prefixes.
            ''' </summary>
            Public Sub New()
                GUID = Fn(Fields.GUID)
                BuildingGUID = Fn(Fields.BuildingGUID)
                TerminalGUID = Fn(Fields.TerminalGUID)
                ConnectionGroupGUID = Fn(Fields.ConnectionGroupGUID)
                ConnectionPathGUID = Fn(Fields.ConnectionPathGUID)
                Me.Site = Fn(Fields.Site)
                Building_Name = Fn(Fields.Building_Name)
                Building_Type = Fn(Fields.Building_Type)
                Terminal_Name = Fn(Fields.Terminal_Name)
                Terminal_Type = Fn(Fields.Terminal_Type)
                Connection_Name = Fn(Fields.Connection_Name)
                Connection_Type = Fn(Fields.Connection_Type)
                Start_Path_Number = Fn(Fields.Start_Path_Number)
                End_Path_Number = Fn(Fields.End_Path_Number)
                ' This view's Fields enum has no Path_Number member, so the name comes from
                ' ConnectionPath's enum. Enum ToString gives the member name, Path_Number, which
                ' is the same name the helper view gives that column.
                Path_Number = ConnectionPath.Fields.Path_Number.ToString
            End Sub

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("Connectivity")
                Return MetaSchemaProperties
            End Function

         
            ''' <summary>
            ''' Returns the Database Fields as a Collection. This is used to populate the datasets.
            ''' </summary>
            ''' <value>DBFieldCollection</value>
            ''' <returns>DBFieldCollection of this list</returns>
            ''' <remarks></remarks>
            Private Function GetFields() As DBFieldCollection
                ' Copies every helper column except Path_Number as a column of this view, keeping
                ' its name and type. It then appends Start_Path_Number and End_Path_Number. The
                ' helper's 13 columns less one, plus two, give the 14 members of Fields.
                Dim oQS As New QuerySchema
                Dim oFields As New DBFieldCollection

                For Each oField As DBField In oQS.BuildingTerminalConnectionPathHelper.ViewFields

                    ' Path_Number is left out by comparing names in the view, because each output
                    ' row covers a range of path numbers rather than a single one.
                    If oField.NameInView <> oQS.BuildingTerminalConnectionPathHelper.ViewFieldItem(BuildingTerminalConnectionPathHelper.Fields.Path_Number).NameInView Then
                        Dim oDBF As New DBField(Me.ViewName, Nothing, oField.NameInView, oField.DataType)
                        oFields.Add(oDBF)
                    End If

                Next

                ' Both range bounds take Path_Number's data type, so they compare and sort like
                ' the original number.
                Dim oPathNumberType As Type = oQS.BuildingTerminalConnectionPathHelper.ViewFieldItem(BuildingTerminalConnectionPathHelper.Fields.Path_Number).DataType

                oFields.Add(New DBField(Me.ViewName, Nothing, BuildingTerminalConnectionPathRange.Fields.Start_Path_Number.ToString, oPathNumberType))
                oFields.Add(New DBField(Me.ViewName, Nothing, BuildingTerminalConnectionPathRange.Fields.End_Path_Number.ToString, oPathNumberType))

                Return oFields

            End Function


            ''' <summary>
            ''' Lists the helper view, the only source the range SELECT reads.
            ''' </summary>
            Public Function DependentViews() As List(Of Schema.IClsDatabaseView) Implements IClsDependentViews.DependentViews

                Dim oList As New List(Of Schema.IClsDatabaseView)

                oList.Add(New Schema.View.BuildingTerminalConnectionPathHelper)

                Return oList

            End Function

            ''' <summary>
            ''' CreateViewSelectQuery()
            ''' Returns the View SELECT query that is used when creating the view.
            ''' </summary>
            ''' <value>String</value>
            ''' <remarks></remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    ' The format arguments are positional, from {0} to {67}. Adding or moving a
                    ' column means editing both the template and the argument list in step. For
                    ' example, {26} must stay Path_Number and {27} must stay Start_Path_Number.
                    Dim oQS As New QuerySchema
                    ' The helper view's name appears four times in the SQL: as the source of t1
                    ' and t2, and inside each NOT EXISTS check.
                    Dim sTempViewName As String = oQS.BuildingTerminalConnectionPathHelper.ViewName


                    ' Finds runs of consecutive path numbers for each connection group and
                    ' terminal. In s, a row is a run start when no row one lower exists; in e, a
                    ' row is a run end when no row one higher exists. Starts and ends are each
                    ' ranked by path number, and the kth start pairs with the kth end. For
                    ' example, numbers 1, 2, 3, 7 and 8 give starts 1 and 7 and ends 3 and 8, so
                    ' the ranges are 1–3 and 7–8. All columns except End_Path_Number come from the
                    ' start row. Rows with a null group or terminal never satisfy the equality
                    ' join, so they produce no range.
                    Return String.Format("
    select 
    s.{0},
    s.{1},
    s.{2},
    s.{3},
    s.{4},
    s.{5},
    s.{6},
    s.{7},
    s.{8},
    s.{9},
    s.{10},
    s.{11},
    s.{12},
    e.{13}     
    from (
    select {14}, {15}, {16}, {17}, {18}, {19}, {20}, {21}, {22}, {23}, {24}, {25}, {26} as {27},
	    rank() over (partition by {28}, {29} order by {30} ) as Rnk
    from {31} t1
    where not exists (select * from {32} where {33} = t1.{34} and {35} = t1.{36} and {37} = t1.{38} - 1)
    ) s inner join
    (
    select {39}, {40}, {41}, {42}, {43}, {44}, {45}, {46}, {47}, {48}, {49}, {50}, {51} as {52},
	    rank() over (partition by {53}, {54} order by {55} ) as Rnk
    from {56} t2
    where not exists (select * from {57} where {58} = t2.{59} and {60} = t2.{61} and {62} = t2.{63} + 1)
    ) e
    on s.{64} = e.{65} and s.{66} = e.{67} and s.Rnk = e.Rnk
", GUID,
 BuildingGUID,
 TerminalGUID,
 ConnectionGroupGUID,
 ConnectionPathGUID,
 Me.Site,
 Building_Name,
 Building_Type,
 Terminal_Name,
 Terminal_Type,
 Connection_Name,
 Connection_Type,
 Start_Path_Number,
 End_Path_Number,
 GUID,
 BuildingGUID,
 TerminalGUID,
 ConnectionGroupGUID,
 ConnectionPathGUID,
 Me.Site,
 Building_Name,
 Building_Type,
 Terminal_Name,
 Terminal_Type,
 Connection_Name,
 Connection_Type,
 Path_Number,
 Start_Path_Number,
 ConnectionGroupGUID,
 TerminalGUID,
 Path_Number,
 sTempViewName,
 sTempViewName,
 ConnectionGroupGUID,
 ConnectionGroupGUID,
 TerminalGUID,
 TerminalGUID,
 Path_Number,
 Path_Number,
 GUID,
 BuildingGUID,
 TerminalGUID,
 ConnectionGroupGUID,
 ConnectionPathGUID,
 Me.Site,
 Building_Name,
 Building_Type,
 Terminal_Name,
 Terminal_Type,
 Connection_Name,
 Connection_Type,
 Path_Number,
 End_Path_Number,
 ConnectionGroupGUID,
 TerminalGUID,
 Path_Number,
 sTempViewName,
 sTempViewName,
 ConnectionGroupGUID,
 ConnectionGroupGUID,
 TerminalGUID,
 TerminalGUID,
 Path_Number,
 Path_Number,
 ConnectionGroupGUID,
 ConnectionGroupGUID,
 TerminalGUID,
 TerminalGUID)

                End Get
            End Property


            ''' <summary>
            ''' Returns the Fully Qualified Field Name - Used in agents and SQL Queries. 
            ''' </summary>
            ''' <value>String</value>
            ''' <returns>[TableName].[FieldName]</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Prefixes the ViewName property when asked; otherwise returns the bare column
                    ' name that the constructor stores for the SQL template.
                    If includeViewName Then
                        Return ViewName & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If

                End Get

            End Property

            ''' <summary>
            ''' Returns the Database Fields as a Collection.
            ''' </summary>
            ''' <value>DBFieldCollection</value>
            ''' <returns>DBFieldCollection of this view</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built once through GetFields and then reused.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = GetFields()
                    End If

                    Return Me.m_DbFields
                End Get
            End Property

          
            ''' <summary>
            ''' Returns the DBField object for a particular field in the view. The field to be returned is passed in as a parameter.
            ''' </summary>
            ''' <param name="whichField">BuildingTerminalConnectionPathRange.Fields Enumeration - Field to get.</param>
            ''' <value>DBField Object</value>
            ''' <returns>DBField of the item requested</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Looks a column up by the enum member's name. This works because GetFields
                    ' names every column after these enum members or after the matching helper
                    ' columns.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the view's name.
            ''' </summary>
            ''' <value>String</value>
            ''' <returns>Name of the view as stored in the database.</returns>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Returns the shared view name. GetFields also uses it as the owner of every
                    ' column it creates.
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' The member names double as column names, through Fn and the constructor, so renaming
            ''' a member renames a column in the generated SQL.
            ''' </summary>
            Public Enum Fields
                GUID
                BuildingGUID
                TerminalGUID
                ConnectionGroupGUID
                ConnectionPathGUID
                Site
                Building_Name
                Building_Type
                Terminal_Name
                Terminal_Type
                Connection_Name
                Connection_Type
                Start_Path_Number
                End_Path_Number
            End Enum
        End Class
#End Region

    End Class

End Namespace
