' Defines the ConfiguredSetsLocation database view: its column list and the SQL that selects each
' configured set with its location, port, site, switch, organization, emergency location and first
' cross-connection. CreateViewSelectQueryText writes the SELECT clause from ViewFields, then FROM
' and a join chain starting at SetMain, all into one StringBuilder, and ends with
' CreateOuterApply, which appends a correlated OUTER APPLY subquery. ViewFields builds the
' GetFields collection on first read and caches it in m_DbFields, which ViewFieldItem also reads.
' The First_Connection and First_Pair columns in GetFields point at the subquery alias
' mc_ApplySubQueryName, so they only resolve because CreateOuterApply gives its subquery that
' alias and GetOuterApplyFields gives its columns the same names.
Imports Unique.CoreBase.Root.DAOCore
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class View
        Partial Public Class ConfiguredSetsLocation
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Builds the view's column list. Each Add pairs a source field with the view column
            ''' name, which is the name of the matching Fields enum member. ViewFieldItem later
            ''' looks columns up by that same name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New QuerySchema
                Dim fields As New DBFieldCollection
                fields.Add(sch.SetMain(Schema.SetMain.Fields.GUID), View.ConfiguredSetsLocation.Fields.GUID.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.SiteGUID), View.ConfiguredSetsLocation.Fields.SiteGUID.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.OrganizationGUID), View.ConfiguredSetsLocation.Fields.OrganizationGUID.ToString)
                fields.Add(sch.Building(Schema.Building.Fields.Building_Name), View.ConfiguredSetsLocation.Fields.Building_Name.ToString)
                fields.Add(sch.Building(Schema.Building.Fields.Directory_Building_Name), View.ConfiguredSetsLocation.Fields.Directory_Building_Name.ToString)
                ' Floor, Room and Jack come from the Connectivity view's own field definitions, so
                ' they resolve through the Connectivity join added in CreateViewSelectQueryText.
                fields.Add(sch.Connectivity.ViewFieldItem(View.Connectivity.Fields.Floor), View.ConfiguredSetsLocation.Fields.Floor.ToString)
                fields.Add(sch.Connectivity.ViewFieldItem(View.Connectivity.Fields.Room), View.ConfiguredSetsLocation.Fields.Room.ToString)
                fields.Add(sch.Connectivity.ViewFieldItem(View.Connectivity.Fields.Jack), View.ConfiguredSetsLocation.Fields.Jack.ToString)
                ' These two columns are bound to no schema table. They are built against
                ' mc_ApplySubQueryName with the same source and view name, so they select the
                ' columns that GetOuterApplyFields names inside the OUTER APPLY subquery. Their
                ' types, String and Integer, are given here because no table field supplies them.
                fields.Add(New DBField(mc_ApplySubQueryName, View.ConfiguredSetsLocation.Fields.First_Connection.ToString, View.ConfiguredSetsLocation.Fields.First_Connection.ToString, GetType(String)))
                fields.Add(New DBField(mc_ApplySubQueryName, View.ConfiguredSetsLocation.Fields.First_Pair.ToString, View.ConfiguredSetsLocation.Fields.First_Pair.ToString, GetType(Integer)))
                fields.Add(sch.PrimaryNumberOnSet.ViewFieldItem(View.PrimaryNumberOnSet.Fields.Directory_Number), View.ConfiguredSetsLocation.Fields.Primary_Number.ToString)
                fields.Add(sch.PortDetail(Schema.PortDetail.Fields.Port_Name), View.ConfiguredSetsLocation.Fields.Port_Name.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.SwitchGUID), View.ConfiguredSetsLocation.Fields.SwitchGUID.ToString)
                fields.Add(sch.Site(Schema.Site.Fields.Site), View.ConfiguredSetsLocation.Fields.Site.ToString)
                fields.Add(sch.Switch(Schema.Switch.Fields.Switch_Name), View.ConfiguredSetsLocation.Fields.Switch_Name.ToString)
                fields.Add(sch.OrgData(Schema.OrgData.Fields.Organization_Name), View.ConfiguredSetsLocation.Fields.Organization_Name.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Trouble_Restoration_Priority), View.ConfiguredSetsLocation.Fields.Trouble_Restoration_Priority.ToString)
                ' Unlike its neighbours, this is added without a view column name.
                fields.Add(sch.ERL(Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Extension))
                ' Building is joined twice. This column reads Building_Name through
                ' ERLBuildingTableAltName, the alias of the second Building join that hangs off
                ' the emergency location, so it is the emergency location's building and not the
                ' connectivity building.
                fields.Add(New DBField(sch.ERLBuildingTableAltName, sch.Building.Fn(Schema.Building.Fields.Building_Name), Fn(View.ConfiguredSetsLocation.Fields.Emergency_Location_Building), GetType(String)))
                fields.Add(sch.ERL(Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Floor), Fn(View.ConfiguredSetsLocation.Fields.Emergency_Location_Floor))
                fields.Add(sch.ERL(Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Room), Fn(View.ConfiguredSetsLocation.Fields.Emergency_Location_Room))
                Return fields
            End Function

            ''' <summary>
            ''' Produces the full view SELECT for the given database type: select clause, FROM,
            ''' joins, then the OUTER APPLY. Each step appends to the same builder, so the order of
            ''' the calls is the order of the SQL text.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New QuerySchema
                    Dim str As New StringBuilder(1024)
                    str.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
                    str.Append(FROM)
                    ' The join helper writes into the same StringBuilder, so its join text follows
                    ' FROM directly.
                    Dim join As New DAOSqlJoin(str)
                    join.AddInnerJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.GUID), sch.PrimaryNumberOnSet.ViewName, sch.PrimaryNumberOnSet.Fn(View.PrimaryNumberOnSet.Fields.GUID), True)
                    ' These are inner joins, so a set with no primary-number row or no assignment
                    ' row is left out of the view, and a set with several assignments appears once
                    ' per assignment.
                    join.AddInnerJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.GUID), sch.Assignment.TableName, sch.Assignment.Fn(Schema.Assignment.Fields.SetGUID), False)
                    ' Left outer joins keep the set row when its port, connectivity, building,
                    ' site, switch, organization or emergency location is missing; those columns
                    ' then come back null.
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.PortGUID), sch.PortDetail.TableName, sch.PortDetail.Fn(Schema.PortDetail.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.Assignment.TableName, sch.Assignment.Fn(Schema.Assignment.Fields.GUID), sch.Connectivity.ViewName, sch.Connectivity.Fn(View.Connectivity.Fields.AssignmentGUID), False)
                    join.AddLeftOuterJoin(sch.Connectivity.ViewName, sch.Connectivity.Fn(View.Connectivity.Fields.BuildingGUID), sch.Building.TableName, sch.Building.Fn(Schema.Building.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.SiteGUID), sch.Site.TableName, sch.Site.Fn(Schema.Site.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.SwitchGUID), sch.Switch.TableName, sch.Switch.Fn(Schema.Switch.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.OrganizationGUID), sch.OrgData.TableName, sch.OrgData.Fn(Schema.OrgData.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.EmergencyResponseLocationGUID), sch.ERL.TableName, sch.ERL.Fn(Schema.BuildingEmergencyResponseLocation.Fields.GUID), False)
                    ' The alias lets Building appear a second time without clashing with the
                    ' Building join above; GetFields reads the emergency building name through the
                    ' same alias.
                    join.AddLeftOuterJoin(sch.ERL.TableName, sch.ERL.Fn(Schema.BuildingEmergencyResponseLocation.Fields.BuildingGUID), sch.Building.TableName, sch.Building.Fn(Schema.Building.Fields.GUID), False, sch.ERLBuildingTableAltName)
                    ' Must run after the joins, because the subquery's WHERE refers to Assignment,
                    ' which the joins above bring into the outer FROM.
                    CreateOuterApply(join, str, sch, databaseType)
                    Return str.ToString
                End Get
            End Property

            ''' <summary>
            ''' Appends "OUTER APPLY (SELECT ... FROM CrossConnect chain WHERE Assignment.GUID =
            ''' CrossConnect.AssignmentGUID) AS" plus the alias. It is correlated on each outer
            ''' assignment row; because it is OUTER APPLY, a set with no cross-connect row is kept,
            ''' with null First_Connection and First_Pair.
            ''' </summary>
            Private Sub CreateOuterApply(ByVal join As DAOSqlJoin, ByVal str As StringBuilder, ByVal sch As QuerySchema, ByVal databaseType As DBField.EnumDBType)
                str.Append(OUTERAPPLY)
                str.Append("(")
                str.Append(View.CreateSelectClause(GetOuterApplyFields(sch), databaseType, , , False, False, 1))
                str.Append(FROM)
                ' Reuses the outer join helper, which writes into the same builder, so this chain
                ' forms the subquery's FROM. It starts at CrossConnect and passes True on its
                ' first call, as the outer chain does.
                join.AddLeftOuterJoin(sch.CrossConnect.TableName, sch.CrossConnect.Fn(Schema.CrossConnect.Fields.GUID), sch.CrossTerminal.TableName, sch.CrossTerminal.Fn(Schema.CrossTerminal.Fields.CrossConnectGUID), True)
                join.AddLeftOuterJoin(sch.CrossTerminal.TableName, sch.CrossTerminal.Fn(Schema.CrossTerminal.Fields.GUID), sch.CrossPath.TableName, sch.CrossPath.Fn(Schema.CrossPath.Fields.CrossTerminalGUID))
                join.AddLeftOuterJoin(sch.CrossTerminal.TableName, sch.CrossTerminal.Fn(Schema.CrossTerminal.Fields.TerminalGUID), sch.Terminal.TableName, sch.Terminal.Fn(Schema.Terminal.Fields.GUID))
                join.AddLeftOuterJoin(sch.Terminal.TableName, sch.Terminal.Fn(Schema.Terminal.Fields.BuildingGUID), sch.Building.TableName, sch.Building.Fn(Schema.Building.Fields.GUID))
                join.AddLeftOuterJoin(sch.CrossPath.TableName, sch.CrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID), sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(Schema.ConnectionPath.Fields.GUID))
                join.AddLeftOuterJoin(sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID), sch.ConnectionGroup.TableName, sch.ConnectionGroup.Fn(Schema.ConnectionGroup.Fields.GUID))
                str.Append(WHERE)
                ' Both sides are qualified with their table names (the True argument), since
                ' Assignment belongs to the outer query and CrossConnect to the subquery.
                str.Append(ADOMod.SQLCompareFieldExpr(sch.Assignment.Fn(Schema.Assignment.Fields.GUID, True), sch.CrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGUID, True)))
                ' The alias written here must match the mc_ApplySubQueryName that GetFields uses
                ' for First_Connection and First_Pair.
                str.Append(") AS ")
                str.Append(mc_ApplySubQueryName)
            End Sub

            ''' <summary>
            ''' Names the subquery's two columns First_Connection and First_Pair, taken from
            ''' ConnectionGroup and ConnectionPath, so the outer fields bound to the apply alias
            ''' find them by those names.
            ''' </summary>
            Private Function GetOuterApplyFields(ByVal sch As QuerySchema) As DBFieldCollection
                Dim fields As New DBFieldCollection
                fields.Add(sch.ConnectionGroup(Schema.ConnectionGroup.Fields.Connection_Name), View.ConfiguredSetsLocation.Fields.First_Connection.ToString)
                fields.Add(sch.ConnectionPath(Schema.ConnectionPath.Fields.Path_Number), View.ConfiguredSetsLocation.Fields.First_Pair.ToString)
                Return fields
            End Function

            ''' <summary>
            ''' Returns the view column name for an enum member, optionally qualified with the view
            ''' name; for example, Room with includeViewName True gives
            ''' "ConfiguredSetsLocation.Room".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.ConfiguredSetsLocation.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If (includeViewName) Then
                        Return "ConfiguredSetsLocation." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the column list from GetFields on first read and returns the cached
            ''' collection after that, so every later caller within this instance shares one
            ''' collection. It serves both the data-definition and the view interface.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks up a column by the enum member's name, which is the key GetFields used when
            ''' adding it. It fills the cache through ViewFields first if needed.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.ConfiguredSetsLocation.Fields) As DBField
                Get
                    If (IsNothing(m_DbFields)) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Both interfaces report the same shared view name.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property



        End Class

    End Class
End Namespace
