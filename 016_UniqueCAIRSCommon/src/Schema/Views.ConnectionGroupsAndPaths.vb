' Defines the SQL text and column lists for several database views over connection groups, paths,
' cross-import details and cross connects. Each view class builds its column collection in
' GetFields the first time ViewFields is read. CreateViewSelectQueryText passes that same
' collection to CreateSelectClause and then appends the FROM and JOIN text, so the select list
' follows the collection. Fn returns an enum member's name, which is also the column name inside
' the view, and other views use it to refer to these columns. ConnectionGroupSiteView selects from
' the view named by ConnectionGroupUnionSite, so that view has to exist in the database before
' this one is created.
Imports System.Text
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.Utilities.DBField

Namespace Schema
Partial Public Class View

    Partial Public Class BuildingAssignmentList
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Schema Definition"
        ''' <summary>
        ''' Links this view to the Building schema type through a single ActionClassRelationship.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schprop As New DBSchema.MetaSchemaProperties
            schprop.ActionClass.Add(New DBSchema.ActionClassRelationship(GetType(Building)))
            Return schprop
        End Function


#End Region

    End Class

#Region "Schema Definition"

    ''' <summary>
    ''' Lists one row per cross-import detail, with the GUIDs of its path, its terminal and the
    ''' path's connection group, plus the path number.
    ''' </summary>
    Public Class ConnectionGroupCrossImportDetailList
        Implements IClsDatabaseView, IClsDataDefinition
#Region "Schema Definition"
        ''' <summary>
        ''' Names ConnectionGroup as the action class, like the other connection views in this
        ''' class.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schprop As New DBSchema.MetaSchemaProperties
            schprop.ActionClass.Add(New DBSchema.ActionClassRelationship(GetType(ConnectionGroup)))
            Return schprop
        End Function


#Region "Fields"
        ''' <summary>
        ''' Member names double as the column names in this view. ViewFieldItem looks them up by
        ''' ToString, so each name must match the third argument of its DBField in GetFields.
        ''' </summary>
        Public Enum Fields
            GroupGUID
            PathGUID
            DetailGUID
            TerminalGUID
            Path_Number
        End Enum
#End Region

#End Region

#Region "SQL"
        ''' <summary>
        ''' databaseType is only passed on to CreateSelectClause; the FROM and JOIN text is the same
        ''' for every database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New System.Text.StringBuilder(1024)
                sb.Append(CreateSelectClause(Me.ViewFields, databaseType))

                ' These schema instances are created only to read their table and column names.
                Dim schParent As New ConnectionGroup
                Dim schPath As New ConnectionPath
                Dim schCrossImportDetail As New CrossImportDetail
                Dim schTerminal As New Terminal()
                ' The detail table drives the query. Every join below is INNER, so a detail whose
                ' path, terminal or path's group has no matching row drops out of the view.
                sb.Append(FROM)
                sb.Append(schCrossImportDetail.TableName)

                sb.Append(INNERJOIN)
                sb.Append(schPath.TableName)
                sb.Append([ON])
                sb.Append(schCrossImportDetail.Fn(CrossImportDetail.Fields.ConnectionPathGUID, True))
                sb.Append(EQUAL)
                sb.Append(schPath.Fn(ConnectionPath.Fields.GUID, True))

                sb.Append(INNERJOIN)
                sb.Append(schTerminal.TableName)
                sb.Append([ON])
                sb.Append(schCrossImportDetail.Fn(CrossImportDetail.Fields.TerminalGUID, True))
                sb.Append(EQUAL)
                sb.Append(schTerminal.Fn(Terminal.Fields.GUID, True))

                ' The group is reached through the path's ConnectionGroupGUID and not from the
                ' detail, so this join has to come after the path join.
                sb.Append(INNERJOIN)
                sb.Append(schParent.TableName)
                sb.Append([ON])
                sb.Append(schPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID, True))
                sb.Append(EQUAL)
                sb.Append(schParent.Fn(ConnectionGroup.Fields.GUID, True))
                Return sb.ToString
            End Get
        End Property
#End Region

#Region "Properties"
        ''' <summary>
        ''' Returns the enum member's name, which is the column name other views and queries use for
        ''' this view.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
        ''' <summary>
        ''' Cached per instance and filled once by GetFields on the first read of ViewFields or
        ''' ViewFieldItem.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Assigns the cache directly as well as returning it, so calling it again would replace
        ''' the cached collection with a new one.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            Dim schGroup As New ConnectionGroup
            Dim schPath As New ConnectionPath
            Dim schCrossImportDetail As New CrossImportDetail
            Dim schTerminal As New Terminal

            ' Each DBField pairs a source table and column with the column's name in the view and
            ' its .NET type; the view name comes from the Fields enum.
            m_DbFields.Add(New DBField(schGroup.TableName, schGroup.Fn(ConnectionGroup.Fields.GUID, False), Fields.GroupGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(schPath.TableName, schPath.Fn(ConnectionPath.Fields.GUID, False), Fields.PathGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(schCrossImportDetail.TableName, schCrossImportDetail.Fn(CrossImportDetail.Fields.GUID, False), Fields.DetailGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(schTerminal.TableName, schTerminal.Fn(Terminal.Fields.GUID, False), Fields.TerminalGUID.ToString, GetType(System.Guid)))
            ' Path_Number is the only column that is not a GUID, and it is typed Integer.
            m_DbFields.Add(New DBField(schPath.TableName, schPath.Fn(ConnectionPath.Fields.Path_Number, False), Fields.Path_Number.ToString, GetType(Integer)))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Looks a column up by the enum member's name. ViewFields is read first, so the lookup
        ''' never runs against an empty cache.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the shared view name, so every instance reports the same name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region

    End Class
#End Region

#Region "Schema Definition"

    ''' <summary>
    ''' Yields one row per connection group and site. The rows cover the group's own SiteGUID plus
    ''' every associated site that differs from it.
    ''' </summary>
    Public Class ConnectionGroupUnionSite
        Implements IClsDatabaseView, IClsDataDefinition
#Region "Schema Definition"
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schprop As New DBSchema.MetaSchemaProperties
            schprop.ActionClass.Add(New DBSchema.ActionClassRelationship(GetType(ConnectionGroup)))
            Return schprop
        End Function



#Region "Fields"
        Public Enum Fields
            GUID
            Connection_Name
            SiteGUID
        End Enum

#End Region

#End Region

#Region "SQL"

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim schConnectionGroup As New ConnectionGroup
                Dim schConnectionGroupSiteAssoc As New ConnectionGroupSiteAssoc
                Dim sb As New StringBuilder(1024)
                ' The first branch gets its select list from CreateSelectClause. The second branch
                ' is written by hand below because its SiteGUID comes from a different table.
                sb.Append(CreateSelectClause(Me.ViewFields, databaseType))
                sb.Append(FROM)
                sb.Append(SQLInnerJoin(schConnectionGroup.TableName, schConnectionGroup.Fn(ConnectionGroup.Fields.GUID, False), schConnectionGroupSiteAssoc.TableName, schConnectionGroupSiteAssoc.Fn(ConnectionGroupSiteAssoc.Fields.ConnectionGroupGUID, False), True))
                ' The AND extends the join condition so that an association repeating the group's
                ' own site is skipped. That site comes from the second branch instead, so it is
                ' not listed twice.
                sb.Append([AND])
                sb.Append(schConnectionGroup.Fn(ConnectionGroup.Fields.SiteGUID, True))
                sb.Append(" <> ")
                sb.Append(schConnectionGroupSiteAssoc.Fn(ConnectionGroupSiteAssoc.Fields.SiteGUID, True))

                ' Example: a group with SiteGUID S1 and associations to S1 and S2 gives S2 from
                ' the first branch and S1 here, two rows in total. A group with no associations
                ' still appears once through this branch.
                sb.Append(" UNION ALL SELECT ")
                ' Despite its name, the flag turns True after the first field, so a comma is
                ' written before every later field.
                Dim firstTime As Boolean = False
                ' Walks the same collection as the first SELECT, in the same order, which keeps
                ' the UNION ALL columns aligned.
                For Each dbf As DBField In Me.ViewFields
                    If firstTime Then
                        sb.Append(",")
                    End If
                    firstTime = True
                    ' In the first branch SiteGUID is read from the association table. This branch
                    ' has no association table, so the group's own SiteGUID column is put in its
                    ' place, while GUID and Connection_Name keep their names.
                    If dbf.PermName = schConnectionGroupSiteAssoc.Fn(ConnectionGroupSiteAssoc.Fields.SiteGUID, False) Then
                        sb.Append(schConnectionGroup.Fn(ConnectionGroup.Fields.SiteGUID, False))
                    Else
                        sb.Append(dbf.PermName)
                    End If
                Next
                ' This branch reads ConnectionGroup under the alias from TnConnectionRenamed, and
                ' the column names written above carry no table prefix.
                sb.Append(FROM)
                sb.Append(schConnectionGroup.TableName)
                sb.Append([AS])
                sb.Append(TnConnectionRenamed)
                Return sb.ToString
            End Get
        End Property
        ''' <summary>
        ''' Alias for the ConnectionGroup table in the UNION ALL branch.
        ''' </summary>
        Private ReadOnly Property TnConnectionRenamed() As String
            Get
                Return "ConnectionGroup_1"
            End Get
        End Property
#End Region

#Region "Properties"

        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property


        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' SiteGUID is sourced from the association table. CreateViewSelectQueryText matches on
        ''' that column name when it swaps in the group's SiteGUID for the second branch.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schCG As New ConnectionGroup
            Dim schCGS As New ConnectionGroupSiteAssoc()
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(schCG.TableName, schCG.Fn(ConnectionGroup.Fields.GUID, False), Fields.GUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(schCG.TableName, schCG.Fn(ConnectionGroup.Fields.Connection_Name, False), Fields.Connection_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCGS.TableName, schCGS.Fn(ConnectionGroupSiteAssoc.Fields.SiteGUID, False), Fields.SiteGUID.ToString, GetType(System.Guid)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Built once per instance and reused by both SELECT branches.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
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

#End Region

    End Class
#End Region

#Region "Schema Definition"

    ''' <summary>
    ''' Adds the site's name to each connection group and site pair produced by the union view.
    ''' </summary>
    Public Class ConnectionGroupSiteView
        Implements IClsDatabaseView, IClsDataDefinition
#Region "Schema Definition"
        ''' <summary>
        ''' Uses ConnectionGroup as the action class, the same as the union view it reads from.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schprop As New DBSchema.MetaSchemaProperties
            schprop.ActionClass.Add(New DBSchema.ActionClassRelationship(GetType(ConnectionGroup)))
            Return schprop
        End Function


#Region "Fields"
        Public Enum Fields
            GUID
            Connection_Name
            Site
            SiteGUID
        End Enum
#End Region

#End Region

#Region "SQL"
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Only the union view's name and column names are used here; its own SQL is not
                ' repeated.
                Dim schUnion As New View.ConnectionGroupUnionSite
                Dim schSite As New Site
                Dim sb As New System.Text.StringBuilder(1024)
                sb.Append(CreateSelectClause(Me.ViewFields, databaseType))
                sb.Append(FROM)
                ' Joins on the union view's SiteGUID name taken from that class's Fn, so renaming
                ' that enum member changes this join too. Pairs whose SiteGUID has no row in Site
                ' are dropped by the inner join.
                sb.Append(SQLInnerJoin(schUnion.ViewName, schUnion.Fn(View.ConnectionGroupUnionSite.Fields.SiteGUID), schSite.TableName, schSite.Fn(Site.Fields.GUID, False), True))
                Return sb.ToString
            End Get
        End Property

#End Region


#Region "Properties"

        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            Dim schUnion As New View.ConnectionGroupUnionSite
            Dim schSite As New Site
            m_DbFields = New DBFieldCollection
            ' Columns read from the union view use its in-view names from Fn, which takes only the
            ' enum member and no qualify flag.
            m_DbFields.Add(New DBField(schUnion.ViewName, schUnion.Fn(View.ConnectionGroupUnionSite.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(schUnion.ViewName, schUnion.Fn(View.ConnectionGroupUnionSite.Fields.Connection_Name), Fields.Connection_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schSite.TableName, schSite.Fn(Site.Fields.Site, False), Fields.Site.ToString, GetType(String)))
            ' SiteGUID is the only column here that is given a relationship, namely
            ' Site.GUIDRelationship().
            m_DbFields.Add(New DBField(schUnion.ViewName, schUnion.Fn(View.ConnectionGroupUnionSite.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid), Site.GUIDRelationship()))

            Return m_DbFields
        End Function
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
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
        ''' Builds a relationship pointing at this view, with GUID as the key column and
        ''' Connection_Name and Site passed as the two further columns. A temporary instance
        ''' supplies the column names.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

            Dim dvd As New View.ConnectionGroupSiteView
            Return New DBField.SchemaRelationship(dvd, dvd.Fn(Fields.GUID), dvd.Fn(Fields.Connection_Name), dvd.Fn(Fields.Site))

        End Function

#End Region

    End Class
#End Region

#Region "Schema Definition"

    Partial Public Class ConnectionPathAssignmentList
        Implements IClsDatabaseView, IClsDataDefinition
#Region "Schema Definition"
        ''' <summary>
        ''' Names ConnectionGroup as the action class for this view.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schprop As New DBSchema.MetaSchemaProperties
            schprop.ActionClass.Add(New DBSchema.ActionClassRelationship(GetType(ConnectionGroup)))
            Return schprop
        End Function

#End Region

#Region "SQL"

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                'It is possible for a path to be in use on more than one connection. 
                '   However, this results in two lines shown in the Connection Paths grid for that path. Thus, it is not necessary or 
                '   possible for the connection id to be returned with the assignment.                     

                Dim schPath As New ConnectionPath 'xform meta
                Dim schBuilding As New Building
                Dim schCrossConnect As New CrossConnect
                Dim schCrossPath As New CrossPath
                Dim schTerminal As New Terminal
                Dim schCrossTerminal As New CrossTerminal
                Dim schMultiple As New ConnectionMultiple 'xform meta
                Dim schAssignByType As New View.AssignmentListByType
                Dim schConnection As New ConnectionGroup
                Dim sb As New System.Text.StringBuilder(1500)
                Dim assignedPartialView As New DBFieldCollection
                ' Reading ViewFieldItem here also builds the field cache. Status has no source
                ' table or column, so it is handed to CreateSelectClause in a separate collection,
                ' and its value comes from the CASE expression appended after the comma under the
                ' same in-view name.
                Dim schPath_Status As DBField = ViewFieldItem(Fields.Status)
                assignedPartialView.Add(schPath_Status)
                sb.Append(CreateSelectClause(ViewFields, databaseType, assignedPartialView))
                sb.Append(",")
                sb.Append(ConnectionPathAssignmentList.StatusFieldQueryText(schCrossConnect, schPath, schPath_Status.NameInView))
                sb.Append(FROM)
                ' The join text below nests its ON clauses. Each ON written near the end closes
                ' the innermost join still open, so the ONs pair with the JOIN keywords in reverse
                ' order.
                sb.Append(SQLInnerJoin(schConnection.TableName, schConnection.Fn(ConnectionGroup.Fields.GUID, False), schPath.TableName, schPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID, False), True))
                ' Everything from here to the final ON is left-joined to the path. That final ON
                ' matches CrossPath.ConnectionPathGUID to the path GUID, so a path with no cross
                ' path still appears, with null cross-connect columns.
                sb.Append(" LEFT OUTER JOIN ")
                sb.Append(schAssignByType.ViewName)
                ' The assignment view is right-outer-joined to the cross-connect chain by the ON
                ' on AssignmentGUID. A cross connect whose assignment has no row in that view
                ' keeps its row, with null Directory_Number, Circuit_Name and Port.
                sb.Append(RIGHTOUTERJOIN)
                ' Terminal, ConnectionMultiple, Building, CrossConnect, CrossPath and
                ' CrossTerminal are all inner joined, so a cross path counts only when this whole
                ' chain resolves.
                sb.Append(SQLInnerJoin(schTerminal.TableName, schTerminal.Fn(Terminal.Fields.GUID, False), schMultiple.TableName, schMultiple.Fn(ConnectionMultiple.Fields.TerminalGUID, False), True))
                sb.Append(INNERJOIN)
                sb.Append(schBuilding.TableName)
                sb.Append(INNERJOIN)
                sb.Append(schCrossConnect.TableName)
                sb.Append(INNERJOIN)
                sb.Append(SQLInnerJoin(schCrossPath.TableName, schCrossPath.Fn(CrossPath.Fields.CrossTerminalGUID, False), schCrossTerminal.TableName, schCrossTerminal.Fn(CrossTerminal.Fields.GUID, False), True))
                ' Pairs in order: CrossConnect to CrossTerminal, then Building to CrossConnect,
                ' then ConnectionMultiple to CrossPath.
                sb.Append([ON])
                sb.Append(schCrossConnect.Fn(CrossConnect.Fields.GUID, True))
                sb.Append("=")
                sb.Append(schCrossTerminal.Fn(CrossTerminal.Fields.CrossConnectGUID, True))
                sb.Append([ON])
                sb.Append(schBuilding.Fn(Building.Fields.GUID, True))
                sb.Append("=")
                sb.Append(schCrossConnect.Fn(CrossConnect.Fields.BuildingGUID, True))
                sb.Append([ON])
                sb.Append(schMultiple.Fn(ConnectionMultiple.Fields.GUID, True))
                sb.Append("=")
                sb.Append(schCrossPath.Fn(CrossPath.Fields.MultipleGUID, True))
                sb.Append(SQLOn(schAssignByType.ViewName, schAssignByType.Fn(View.AssignmentListByType.Fields.GUID), schCrossConnect.TableName, schCrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, False)))
                ' This final ON belongs to the LEFT OUTER JOIN opened right after the path join.
                sb.Append(SQLOn(schCrossPath.TableName, schCrossPath.Fn(CrossPath.Fields.ConnectionPathGUID, False), schPath.TableName, schPath.Fn(ConnectionPath.Fields.GUID, False)))

                Return sb.ToString
            End Get
        End Property
#End Region

#Region "Properties"
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            Dim schPath As New ConnectionPath 'xform meta
            Dim schBuilding As New Building
            Dim schCrossConnect As New CrossConnect
            Dim schCrossPath As New CrossPath
            Dim schTerminal As New Terminal
            Dim schCrossTerminal As New CrossTerminal
            Dim schAssignByType As New View.AssignmentListByType
            Dim schConnection As New ConnectionGroup 'xform meta
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(schCrossConnect.TableName, schCrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, False), Fields.AssignmentGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(schAssignByType.ViewName, schAssignByType.Fn(AssignmentListByType.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schAssignByType.ViewName, schAssignByType.Fn(AssignmentListByType.Fields.Circuit_Name), Fields.Circuit_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schAssignByType.ViewName, schAssignByType.Fn(AssignmentListByType.Fields.Port_Name), Fields.Port.ToString, GetType(String)))
            ' Two building GUIDs are exposed with different captions: this one is the cross
            ' connect's building, and the one from Terminal.BuildingGUID below is the connected
            ' building.
            m_DbFields.Add(New DBField(schBuilding.TableName, schBuilding.Fn(Building.Fields.GUID, False), Fields.AssignmentBuildingGUID.ToString, GetType(System.Guid), Building.GUIDRelationship(False, "Assignment Building Name")))
            m_DbFields.Add(New DBField(schPath.TableName, schPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID, False), Fields.ConnectionGUID.ToString, GetType(System.Guid)))
            ' Reuses ConnectionGroup's own Connection_Name field definition and adds it under this
            ' view's Connection_Name name.
            m_DbFields.Add(schConnection(ConnectionGroup.Fields.Connection_Name), Fields.Connection_Name.ToString)
            m_DbFields.Add(New DBField(schPath.TableName, schPath.Fn(ConnectionPath.Fields.GUID, False), Fields.PathGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(schPath.TableName, schPath.Fn(ConnectionPath.Fields.Path_Number, False), Fields.Path_Number.ToString, GetType(Integer)))
            m_DbFields.Add(New DBField(schCrossConnect.TableName, schCrossConnect.Fn(CrossConnect.Fields.Dedicated_Plant, False), Fields.Dedicated_Plant.ToString, GetType(Byte)))
            m_DbFields.Add(New DBField(schTerminal.TableName, schTerminal.Fn(Terminal.Fields.BuildingGUID, False), Fields.ConnectedBuildingGuid.ToString, GetType(System.Guid), Building.GUIDRelationship(False, "Connected Building Name")))
            ' Status has no table or column here; its value is produced by StatusFieldQueryText
            ' when the SELECT is built.
            m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Status.ToString, GetType(String))) 'Place holder for virtual field.

            Return m_DbFields
        End Function
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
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
#End Region

        ''' <summary>
        ''' The CASE branches are tested in order and the first match wins. Working = 0 gives Bad
        ''' even for an assigned path, and a non-null AssignmentGUID gives In Use even when Reserved
        ''' is set. After that comes Reserved &lt;&gt; 0, then Spare. Example: Working 1, no cross
        ''' connect and Reserved 1 yields Reserved.
        ''' </summary>
        Friend Shared Function StatusFieldQueryText(ByVal schCross As CrossConnect, ByVal schPath As ConnectionPath, ByVal nameOfStatusFieldInView As String) As String
            'Return structured select statement to get status of path.
            '1.Bad -- Path is marked as 'bad' (path.workingflag is undefined)
            '2.In Use -- Path has a cross connect record (tbldmecrosspath, crossconid from tblxcon)
            '3.Reserved -- Path.reserved flag  is defined
            '4. Spare - All others connection paths 

            Dim sb As New System.Text.StringBuilder(1024)
            sb.Append("CASE WHEN ")
            sb.Append("(")
            ' A NULL Working makes this comparison not true, so such a path is not reported as Bad
            ' and falls through to the later branches.
            sb.Append(schPath.Fn(ConnectionPath.Fields.Working, True))
            sb.Append("=0)")
            sb.Append(" THEN 'Bad' ")
            sb.Append("WHEN ")
            ' AssignmentGUID is null when the outer joins found no cross connect for the path,
            ' which lets the remaining branches decide.
            sb.Append(schCross.Fn(CrossConnect.Fields.AssignmentGUID, True))
            sb.Append(" IS NOT NULL ")
            sb.Append(" THEN 'In Use' ")
            sb.Append("WHEN ")
            sb.Append("(")
            ' A NULL Reserved also fails this test, so such a path ends as Spare unless an earlier
            ' branch matched.
            sb.Append(schPath.Fn(ConnectionPath.Fields.Reserved, True))
            sb.Append("<>0)")
            sb.Append(" THEN 'Reserved' ")
            sb.Append("ELSE 'Spare' ")
            sb.Append("END ")
            sb.Append("AS ")
            ' Aliased with the caller's in-view Status name, so the computed column takes the
            ' place of the placeholder field.
            sb.Append(nameOfStatusFieldInView)
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Member names are this view's column names and the keys that ViewFieldItem looks up.
        ''' </summary>
        Public Enum Fields
            Status
            AssignmentGUID
            Directory_Number
            Circuit_Name
            Port
            AssignmentBuildingGUID
            ConnectionGUID
            Connection_Name
            PathGUID
            Path_Number
            Dedicated_Plant
            ConnectedBuildingGuid
            _connection_path_guid
            PathTerminalFrame
        End Enum
    End Class
#End Region


End Class
End Namespace
