' Builds the SQL text and column metadata for a set of database views over connection groups,
' paths, multiples, terminals and buildings. The view classes with shown members build their
' DBFieldCollection once and cache it; their CreateViewSelectQueryText getter passes that
' collection to the select and group-by helpers, then appends the FROM and join text. The
' fill-percentage view counts capacity per group of rows, using an OUTER APPLY to learn whether a
' path carries an assigned cross connection. The group list view depends on the path-range view:
' it left-joins that view by name and copies its Start_Path and End_Path columns into its own
' field list.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

    Partial Public Class CombinedFillPercentage
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Assembles the full view SQL in order: select list, base joins, an OUTER APPLY subquery
        ''' aliased CrossASSIGNED, then the group-by clause. The aggregate field expressions refer
        ''' to that alias, so it must stay in step with QuerySchema.CrossASSIGNED.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' One QuerySchema instance supplies every table and field name, so the joins here
                ' and the expressions in GetFields use the same spellings.
                Dim sch = New QuerySchema()

                Dim sb As New StringBuilder(1024)
                ' The select list comes from ViewFields, so adding a column there changes both
                ' this clause and the group-by clause built at the end.
                sb.Append(View.CreateSelectClause(ViewFields, databaseType))

                sb.Append(FROM)
                ' The joiner writes into the same builder, so join text lands in call order; each
                ' join starts from a table already brought in by an earlier call.
                Dim j As New DAOSqlJoin(sb)
                j.AddInnerJoin(sch.ConnectionGroup.TableName, sch.ConnectionGroup.Fn(ConnectionGroup.Fields.SiteGUID), sch.Site.TableName, sch.Site.Fn(Site.Fields.GUID))
                j.AddInnerJoin(sch.ConnectionGroup.TableName, sch.ConnectionGroup.Fn(ConnectionGroup.Fields.GUID), sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID))
                j.AddInnerJoin(sch.ConnectionGroup.TableName, sch.ConnectionGroup.Fn(Schema.ConnectionGroup.Fields.ConnectionTypeGUID), sch.ConnectionType.TableName, sch.ConnectionType.Fn(Schema.ConnectionType.Fields.GUID))

                j.AddInnerJoin(sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(Schema.ConnectionPath.Fields.GUID), sch.ConnectionMultiple.TableName, sch.ConnectionMultiple.Fn(Schema.ConnectionMultiple.Fields.ConnectionPathGUID))

                j.AddInnerJoin(sch.ConnectionMultiple.TableName, sch.ConnectionMultiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGUID), sch.Terminal.TableName, sch.Terminal.Fn(Schema.Terminal.Fields.GUID))

                j.AddInnerJoin(sch.Terminal.TableName, sch.Terminal.Fn(Schema.Terminal.Fields.BuildingGUID), sch.Building.TableName, sch.Building.Fn(Schema.Building.Fields.GUID))
                j.AddInnerJoin(sch.Building.TableName, sch.Building.Fn(Schema.Building.Fields.BuildingTypeGUID), sch.BuildingType.TableName, sch.BuildingType.Fn(Schema.BuildingType.Fields.GUID))

                ' A left outer join keeps terminals that have no terminal type; an inner join here
                ' would drop their paths from every count.
                j.AddLeftOuterJoin(sch.Terminal.TableName, sch.Terminal.Fn(Schema.Terminal.Fields.TerminalTypeGUID), sch.TerminalType.TableName, sch.TerminalType.Fn(Schema.TerminalType.Fields.GUID))

                ' OUTER APPLY keeps every path row even when the subquery finds nothing, and TOP 1
                ' returns at most one row per path, so a path with several assigned cross paths is
                ' not counted more than once.
                sb.Append(OUTERAPPLY)
                sb.Append("(")

                sb.Append("Select TOP 1 ")
                sb.Append(sch.CrossPath.Fn(CrossPath.Fields.GUID, True))
                sb.Append(FROM)
                ' Because the joiner is still bound to sb, this join is emitted inside the
                ' subquery, directly after its FROM.
                j.AddInnerJoin(sch.CrossPath.TableName, sch.CrossPath.Fn(CrossPath.Fields.CrossConnectGUID), sch.CrossConnect.TableName, sch.CrossConnect.Fn(CrossConnect.Fields.GUID))
                sb.Append(WHERE)
                ' Correlates the subquery with the outer ConnectionPath row, so the lookup runs
                ' per path.
                sb.Append(ADOMod.SQLCompareFieldExpr(sch.ConnectionPath.Fn(ConnectionPath.Fields.GUID, True), sch.CrossPath.Fn(CrossPath.Fields.ConnectionPathGUID, True)))
                sb.Append([AND])
                sb.Append(sch.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True))
                sb.Append(" Is Not NULL")

                ' The alias is what the CASE and COUNT expressions test; a NULL CrossPath GUID
                ' under it means the path has no assigned cross connection.
                sb.Append(") AS ")
                sb.Append(sch.CrossASSIGNED)

                ' Grouping uses the same ViewFields, so the non-aggregated columns become the
                ' grouping keys for the totals.
                sb.Append(View.CreateGroupByClause(ViewFields, databaseType))
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Groups one instance of each table schema plus the subquery alias, so query builder and
        ''' shared field functions can be handed a single object.
        ''' </summary>
        Public Class QuerySchema
            Public ReadOnly ConnectionGroup As ConnectionGroup = New ConnectionGroup()
            Public ReadOnly Site As Site = New Site()
            Public ReadOnly ConnectionType As ConnectionType = New ConnectionType()
            Public ReadOnly ConnectionPath As ConnectionPath = New ConnectionPath()
            Public ReadOnly ConnectionMultiple As ConnectionMultiple = New ConnectionMultiple()
            Public ReadOnly Terminal As Terminal = New Terminal()
            Public ReadOnly TerminalType As TerminalType = New TerminalType()
            Public ReadOnly Building As Building = New Building()
            Public ReadOnly BuildingType As BuildingType = New BuildingType()
            Public ReadOnly CrossPath As CrossPath = New CrossPath()
            ''' <summary>
            ''' Alias given to the OUTER APPLY result; the field functions build column references
            ''' as alias plus CrossPath field name.
            ''' </summary>
            Public ReadOnly CrossASSIGNED As String = "CrossASSIGNED"
            Public ReadOnly CrossConnect As CrossConnect = New CrossConnect()

        End Class


        ''' <summary>
        ''' Member names double as column names in the view, because Fn and GetFields use ToString
        ''' of each member.
        ''' </summary>
        Public Enum Fields
            GUID
            Primary_Site
            Connection_Name
            Connection_Type
            Start_Path_Number
            End_Path_Number
            Terminal_Name
            Terminal_Type
            Building_Name
            Building_Type
            SiteGUID
            TerminalGUID
            BuildingGUID
            Total_Paths
            Total_Working
            Total_Bad
            Total_In_Use
            Total_Reserved
            Percent_Available
        End Enum

        ''' <summary>
        ''' Cache filled on first use of ViewFields or ViewFieldItem.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Returns the view column name, optionally qualified; for example Fields.Total_Paths with
        ''' includeViewName gives ViewName followed by ".Total_Paths".
        ''' </summary>
        Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then Return ViewName + "." + whichField.ToString()

                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Builds the field list on first access and returns the same collection afterwards.
        ''' </summary>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Column order here sets the order of the select list; plain columns are grouped on, and
        ''' the Total and Percent columns carry raw SQL aggregate expressions.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch = New QuerySchema()
            Dim f = New DBFieldCollection()
            f.Add(sch.ConnectionGroup.DBFieldItem(ConnectionGroup.Fields.GUID), Fields.GUID.ToString())
            f.Add(sch.Site.DBFieldItem(Site.Fields.Site), Fields.Primary_Site.ToString())
            f.Add(sch.ConnectionGroup.DBFieldItem(ConnectionGroup.Fields.Connection_Name), Fields.Connection_Name.ToString())
            f.Add(sch.ConnectionType.DBFieldItem(Schema.ConnectionType.Fields.Connection_Type), Fields.Connection_Type.ToString())
            ' Start and end both read Path_Number, one with Min and one with Max; a group whose
            ' paths are numbered 5 to 12 yields 5 and 12.
            f.Add(New DBField(sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(ConnectionPath.Fields.Path_Number), Fields.Start_Path_Number.ToString, GetType(Integer), Nothing, DBField.SqlAggregateType.Min))

            f.Add(New DBField(sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(ConnectionPath.Fields.Path_Number), Fields.End_Path_Number.ToString, GetType(Integer), Nothing, DBField.SqlAggregateType.Max))

            f.Add(sch.Building.DBFieldItem(Building.Fields.Building_Name), Fields.Building_Name.ToString)
            f.Add(sch.BuildingType.DBFieldItem(BuildingType.Fields.Building_Type), Fields.Building_Type.ToString)
            f.Add(sch.Terminal.DBFieldItem(Terminal.Fields.Terminal_Name), Fields.Terminal_Name.ToString)
            f.Add(sch.TerminalType.DBFieldItem(Schema.TerminalType.Fields.Terminal_Type), Fields.Terminal_Type.ToString)

            'Field to calculate total connection paths for connection group
            f.AddWithoutRelationship(sch.ConnectionGroup.DBFieldItem(ConnectionGroup.Fields.SiteGUID), Fields.SiteGUID.ToString)
            ' These GUID columns exist so GetMetaProperties can attach foreign keys to Site,
            ' Terminal and Building from view columns.
            f.AddWithoutRelationship(sch.ConnectionMultiple.DBFieldItem(Schema.ConnectionMultiple.Fields.TerminalGUID), Fields.TerminalGUID.ToString)
            f.AddWithoutRelationship(sch.Terminal.DBFieldItem(Schema.Terminal.Fields.BuildingGUID), Fields.BuildingGUID.ToString)

            ' An empty table name is passed because the field text is a complete SQL expression
            ' rather than a column of one table.
            f.Add(New DBField(String.Empty, GetField_TotalPaths(sch), Fields.Total_Paths.ToString, GetType(Integer)))

            f.Add(New DBField(String.Empty, GetField_TotalWorking(sch), Fields.Total_Working.ToString, GetType(Integer)))
            f.Add(New DBField(String.Empty, GetField_TotalBad(sch), Fields.Total_Bad.ToString, GetType(Integer)))

            f.Add(New DBField(String.Empty, GetField_TotalInUse(sch), Fields.Total_In_Use.ToString, GetType(Integer)))
            f.Add(New DBField(String.Empty, GetField_TotalReserved(sch), Fields.Total_Reserved.ToString, GetType(Integer)))

            ' Declared as String although the expression yields a number.
            f.Add(New DBField(String.Empty, GetField_PercentAvailable(sch), Fields.Percent_Available.ToString, GetType(String)))
            Return f
        End Function

        ''' <summary>
        ''' Counts path rows in the group; COUNT of the path GUID ignores only NULL GUIDs.
        ''' </summary>
        Public Shared Function GetField_TotalPaths(sch As QuerySchema) As String
            Return $"COUNT({sch.ConnectionPath.Fn(ConnectionPath.Fields.GUID, True)})"
        End Function

        ''' <summary>
        ''' An assigned path counts as working regardless of its flag; an unassigned one adds its
        ''' Working value cast to int. Example: four paths, one assigned, the other three with
        ''' Working 1, 1, 0 gives 1 + 1 + 1 + 0 = 3.
        ''' </summary>
        Public Shared Function GetField_TotalWorking(sch As QuerySchema) As String
            Return $"SUM(CASE WHEN {sch.CrossASSIGNED}.{sch.CrossPath.Fn(CrossPath.Fields.GUID)} IS NULL THEN {"CAST("}{sch.ConnectionPath.Fn(ConnectionPath.Fields.Working, True)}{" AS int) ELSE 1 END)"}"
        End Function

        ''' <summary>
        ''' Derived by text subtraction of the two expressions, so any change to either total
        ''' changes this one; with the example above, 4 - 3 = 1 bad path.
        ''' </summary>
        Public Shared Function GetField_TotalBad(sch As QuerySchema) As String
            Return $"{GetField_TotalPaths(sch)} - {GetField_TotalWorking(sch)}"
        End Function

        ''' <summary>
        ''' COUNT skips NULLs, so only paths whose OUTER APPLY found an assigned cross path are
        ''' counted.
        ''' </summary>
        Public Shared Function GetField_TotalInUse(sch As QuerySchema) As String
            Return $"COUNT({sch.CrossASSIGNED}.{sch.CrossPath.Fn(CrossPath.Fields.GUID)})"
        End Function

        ''' <summary>
        ''' Sums the Reserved flag over unassigned paths only; an assigned path adds 0 whether or
        ''' not it is reserved.
        ''' </summary>
        Public Shared Function GetField_TotalReserved(sch As QuerySchema) As String
            Return $"SUM(CASE WHEN {sch.CrossASSIGNED}.{sch.CrossPath.Fn(CrossPath.Fields.GUID)} IS NULL THEN {"CAST("}{sch.ConnectionPath.Fn(ConnectionPath.Fields.Reserved, True)}{" AS int) ELSE 0 END)"}"
        End Function

        ''' <summary>
        ''' Percentage of paths that are unassigned, working and not reserved. Working minus
        ''' Reserved is clamped by IIF so negative values add 0. Example: four paths, one assigned;
        ''' unassigned ones with Working/Reserved of 1/0, 1/1 and 0/1 add 1, 0 and 0, giving 100.0 *
        ''' 1 / 4 = 25.0. The outer CASE returns 0 when the group has no paths, avoiding a division
        ''' by zero, and ISNULL turns a NULL sum into 0.
        ''' </summary>
        Public Shared Function GetField_PercentAvailable(sch As QuerySchema) As String
            Dim availableField = $"CAST({sch.ConnectionPath.Fn(ConnectionPath.Fields.Working, True)} AS INT) - CAST({sch.ConnectionPath.Fn(ConnectionPath.Fields.Reserved, True)} AS INT)"
            Dim text = String.Format("CASE WHEN COUNT({0}) > 0 THEN 
                    ISNULL((100.0 * (SUM(
                        CASE WHEN {1}.{2} IS NULL THEN 
                            IIF({3} > 0, {4}, 0) ELSE 0 END)) / COUNT(ConnectionPath.GUID)), 0) ELSE 0 END", sch.ConnectionPath.Fn(ConnectionPath.Fields.GUID, True), sch.CrossASSIGNED, sch.CrossPath.Fn(CrossPath.Fields.GUID), availableField, availableField)

            Return text
        End Function

        ''' <summary>
        ''' Looks up a column by the enum member name, filling the cache through ViewFields when it
        ''' is still empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then Me.m_DbFields = ViewFields
                Return Me.m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Marks the view as acting for ConnectionGroup and declares foreign keys from the view's
        ''' SiteGUID, BuildingGUID and TerminalGUID columns to the GUIDs of Site, Building and
        ''' Terminal.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaSchemaProps = New MetaSchemaProperties()
            metaSchemaProps.ActionClass.Add("ConnectionGroup")
            metaSchemaProps.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(ViewName, Fn(Fields.SiteGUID), "Site"))
            metaSchemaProps.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(ViewName, Fn(Fields.BuildingGUID), "Building"))
            metaSchemaProps.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(ViewName, Fn(Fields.TerminalGUID), "Terminal"))
            Return metaSchemaProps
        End Function
    End Class
    Partial Public Class ConnectionGroupPathRange
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Cache of the three range columns, filled by GetFields.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaSchemaProps = New MetaSchemaProperties()
            metaSchemaProps.ActionClass.Add("ConnectionGroup")
            Return metaSchemaProps
        End Function
        ''' <summary>
        ''' Produces the select list, the ConnectionGroup to ConnectionPath inner join and a
        ''' group-by on the group GUID, giving one row per group that has at least one path.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            'SELECT ConnectionGroup.GUID,
            '   min(ConnectionPath.Path_Number) AS Start_Path,
            '   max(ConnectionPath.Path_Number) AS End_Path
            'FROM ConnectionPath
            'INNER JOIN ConnectionGroup on ConnectionPath.ConnectionGroup_GUID = ConnectionGroup.GUID
            'GROUP BY ConnectionGroup.GUID
            Get

                Dim sb As New StringBuilder(1024)
                sb.Append(CreateSelectClause(ViewFields, databaseType))
                Dim sch1 = New ConnectionGroup()
                Dim sch2 = New ConnectionPath()
                sb.Append(FROM)
                sb.Append(ADOMod.SQLInnerJoin(sch1.TableName, sch1.Fn(ConnectionGroup.Fields.GUID), sch2.TableName, sch2.Fn(ConnectionPath.Fields.ConnectionGroupGUID), True))
                sb.Append(CreateGroupByClause(ViewFields, databaseType))
                Return sb.ToString()
            End Get
        End Property

        ''' <summary>
        ''' The names of Start_Path and End_Path must match ConnectionGroupList.AdditionalFields,
        ''' because that view fetches these columns by name.
        ''' </summary>
        Public Enum Fields
            GUID
            Start_Path
            End_Path
        End Enum

        ''' <summary>
        ''' Returns the unqualified column name; ConnectionGroupList passes it as the join column of
        ''' this view.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Writes the cache itself as well as returning it, so the caller's assignment stores the
        ''' same collection. The GUID column is marked GroupBy while the two path columns take Min
        ''' and Max of Path_Number.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            Dim sch1 = New ConnectionGroup()
            Dim sch2 = New ConnectionPath()
            m_DbFields.Add(New DBField(sch1.TableName, sch1.Fn(ConnectionGroup.Fields.GUID), Fields.GUID.ToString(), GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(sch2.TableName, sch2.Fn(ConnectionPath.Fields.Path_Number), Fields.Start_Path.ToString(), GetType(Integer), Nothing, DBField.SqlAggregateType.Min))
            m_DbFields.Add(New DBField(sch2.TableName, sch2.Fn(ConnectionPath.Fields.Path_Number), Fields.End_Path.ToString(), GetType(Integer), Nothing, DBField.SqlAggregateType.Max))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Reads by enum name, building the cache first when it is empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then Me.m_DbFields = ViewFields
                Return Me.m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class
    Partial Public Class ConnectionGroupList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Holds the ConnectionGroup field collection with the path-range columns inserted into it.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaSchemaProps = New MetaSchemaProperties()
            metaSchemaProps.ActionClass.Add("ConnectionGroup")
            Return metaSchemaProps
        End Function

        ''' <summary>
        ''' Selects only the fields ConnectionGroup does not define, each followed by a comma, then
        ''' ConnectionGroup.* to end the list. The left outer join to the path-range view keeps
        ''' groups with no paths, whose Start_Path and End_Path come back NULL. With no extra fields
        ''' the list reduces to ConnectionGroup.* alone.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schCG = New ConnectionGroup()
                Dim schConPathRange = New ConnectionGroupPathRange()
                Dim sb As New StringBuilder(1500)
                sb.Append("SELECT ")
                For Each v In ViewFields
                    ' Skipping names ConnectionGroup already has stops its columns from appearing
                    ' twice, once here and again under the table wildcard.
                    If Not schCG.DBFields.Contains(v.NameInView) Then
                        sb.Append(v.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        sb.Append(",")
                    End If
                Next
                sb.Append(schCG.TableName)
                sb.Append(".*")
                sb.Append(FROM)
                sb.Append(ADOMod.SQLLeftOuterJoin(schCG.TableName, schCG.Fn(ConnectionGroup.Fields.GUID), schConPathRange.ViewName, schConPathRange.Fn(ConnectionGroupPathRange.Fields.GUID), True))

                Return sb.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Takes a ConnectionGroup field, since the base columns of this view keep their table
        ''' names.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As ConnectionGroup.Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        'IMPORTANT: Make sure this view is calculated/filtered once you access one of the referenced fields so that it includes the extended database fields
        Private Function GetFields() As DBFieldCollection
            Dim sch As New ConnectionGroup()
            Me.m_DbFields = sch.DBFields
            Dim sch2 = New ConnectionGroupPathRange()
            For Each f As String In System.Enum.GetNames(GetType(ConnectionGroupList.AdditionalFields))
                ' sch2 is a new instance whose fields were just created by its own GetFields, so
                ' the changes below touch no collection held elsewhere.
                Dim dbf As DBField = sch2.ViewFields(f)
                ' The column is read from the path-range view by its view name, and the aggregate
                ' is cleared because that view already computed Min and Max.
                dbf.TableName = sch2.ViewName
                dbf.PermName = dbf.NameInView
                dbf.SqlAggregateTypeValue = DBField.SqlAggregateType.None
                Me.m_DbFields.Insert(3, dbf)
            Next
            Return Me.m_DbFields
        End Function

        Public ReadOnly Property ViewFieldItem(whichField As ConnectionGroup.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then Me.m_DbFields = ViewFields
                Return Me.m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Retrieves an 'additional' view field from this view. Converts a field property from a different view into an additional field for use with this view (just ensure field is calculated via filter)
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then Me.m_DbFields = ViewFields
                Dim existingRelatedField As ConnectionGroupPathRange.Fields
                Select Case whichField
                    Case AdditionalFields.Start_Path
                        existingRelatedField = Schema.View.ConnectionGroupPathRange.Fields.Start_Path
                    Case AdditionalFields.End_Path
                        existingRelatedField = Schema.View.ConnectionGroupPathRange.Fields.End_Path
                    Case Else
                        Throw New Exception(whichField.ToString & " could not be translated for the view, " + Me.ViewName)
                End Select
                Return Me.m_DbFields(existingRelatedField.ToString)
            End Get
        End Property

        Public Enum AdditionalFields
            Start_Path
            End_Path
        End Enum

        ''' <summary>
        ''' Gives the column name under which an additional field appears in this view.
        ''' </summary>
        Public ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
            Get
                Return Me.AdditionalViewFieldItem(whichField).NameInView
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class
    Partial Public Class ConnectionGroupMultipleList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Cache of the five identifier and path-number columns.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaSchemaProps = New MetaSchemaProperties()
            metaSchemaProps.ActionClass.Add("ConnectionGroup")
            Return metaSchemaProps
        End Function
        ''' <summary>
        ''' Joins Terminal to ConnectionMultiple, then uses nested join syntax: ConnectionGroup is
        ''' joined to ConnectionPath by the first ON, and the second ON links that pair to
        ''' ConnectionMultiple by path GUID. The ON clauses must stay in this order to pair with the
        ''' right joins. No group-by is added, so the view has one row per multiple, path, group and
        ''' terminal combination.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim sb As New StringBuilder(1024)
                sb.Append(CreateSelectClause(ViewFields, databaseType))
                Dim schConG = New ConnectionGroup()
                Dim schCP = New ConnectionPath()
                Dim schCM = New ConnectionMultiple()
                Dim schT = New Terminal()
                sb.Append(FROM)
                sb.Append(schT.TableName)
                sb.Append(INNERJOIN)
                sb.Append(schCM.TableName)
                sb.Append([ON])
                sb.Append(schT.Fn(Terminal.Fields.GUID, True))
                sb.Append(EQUAL)
                sb.Append(schCM.Fn(ConnectionMultiple.Fields.TerminalGUID, True))
                sb.Append(INNERJOIN)
                sb.Append(schConG.TableName)
                sb.Append(INNERJOIN)
                sb.Append(schCP.TableName)
                sb.Append([ON])
                sb.Append(schConG.Fn(ConnectionGroup.Fields.GUID, True))
                sb.Append(EQUAL)
                sb.Append(schCP.Fn(ConnectionPath.Fields.ConnectionGroupGUID, True))
                ' This ON closes the outer join that was opened before ConnectionGroup, matching
                ' each multiple to its path.
                sb.Append([ON])
                sb.Append(schCM.Fn(ConnectionMultiple.Fields.ConnectionPathGUID, True))
                sb.Append(EQUAL)
                sb.Append(schCP.Fn(ConnectionPath.Fields.GUID, True))
                Return sb.ToString()
            End Get
        End Property

        Public Enum Fields
            GroupGUID
            PathGUID
            MultipleGUID
            TerminalGUID
            Path_Number
        End Enum

        Public ReadOnly Property Fn(whichField As Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Builds plain columns with no aggregate type, one per Fields member, and stores them in
        ''' the cache as it goes.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            Dim schConG = New ConnectionGroup()
            Dim schCP = New ConnectionPath()
            Dim schCM = New ConnectionMultiple()
            Dim schT = New Terminal()
            m_DbFields.Add(New DBField(schConG.TableName, schConG.Fn(ConnectionGroup.Fields.GUID), Fields.GroupGUID.ToString(), GetType(Guid)))
            m_DbFields.Add(New DBField(schCP.TableName, schCP.Fn(ConnectionPath.Fields.GUID), Fields.PathGUID.ToString(), GetType(Guid)))
            m_DbFields.Add(New DBField(schCM.TableName, schCM.Fn(ConnectionMultiple.Fields.GUID), Fields.MultipleGUID.ToString(), GetType(Guid)))
            m_DbFields.Add(New DBField(schT.TableName, schT.Fn(Terminal.Fields.GUID), Fields.TerminalGUID.ToString(), GetType(Guid)))
            m_DbFields.Add(New DBField(schCP.TableName, schCP.Fn(ConnectionPath.Fields.Path_Number), Fields.Path_Number.ToString(), GetType(Integer)))
            Return m_DbFields
        End Function


        ''' <summary>
        ''' Reads by enum name, building the cache first when it is empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then Me.m_DbFields = ViewFields
                Return Me.m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class
    Partial Public Class ConnectionGroupCrossImportDetailList

        Implements IClsDatabaseView, IClsDataDefinition

    End Class
End Class
End Namespace
