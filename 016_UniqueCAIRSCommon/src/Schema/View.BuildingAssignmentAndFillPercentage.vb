' Defines three chained database views over building connectivity data, each as a field list plus
' generated SELECT text. BuildingAssignmentList joins cross-connect, cross-path, jack, assignment,
' connection path, connection group, terminal and connection-multiple tables into one row per
' joined combination. BuildingFillPercentage_Group selects from that view and counts rows per
' connection, building, terminal and status. BuildingFillPercentage_Total selects from the group
' view and sums those counts per connection, building and terminal. Each class fills m_DbFields
' lazily on first use of ViewFields, and its query text walks that collection in order. Each view
' names the previous view in its FROM, so the views must exist in that order.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
    Partial Public Class View

        Partial Public Class BuildingAssignmentList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Each member's ToString is the NameInView given in GetFields and the key used by
            ''' ViewFieldItem, so a renamed member must be renamed in both places; column order in
            ''' the SELECT comes from GetFields, not from this enum.
            ''' </summary>
            Public Enum Fields
                AssignmentGUID
                Item_Number_or_Name
                Item_Type
                Port
                ConnectionGUID
                Connection_Name
                PathGUID
                Path_Number
                Status
                BuildingGUID
                TerminalGUID
                Terminal_Name
                Binding_Post
                FrameGUID
                Row_Number
                Block_Number
                Pin_Number
                Floor
                Room
                Jack
                Connectivity_Misc_1
                Connectivity_Misc_2
                Connectivity_Misc_3
            End Enum

            ''' <summary>
            ''' Returns ViewNameShared, so every instance reports the same view name, and the other
            ''' views use it as their FROM source.
            ''' </summary>
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' If m_DbFields is still Nothing, reading ViewFields builds it. The field is then
            ''' looked up by the enum member's name string.
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the bare view column name with no table prefix; BuildingFillPercentage_Group
            ''' uses it as the source column for its own fields.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Built once per instance by GetFields. Later reads return the same collection, so
            ''' fields added to it persist for that instance.
            ''' </summary>
            ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Each DBField pairs a source table or view name and source column with this view's
            ''' column name and a .NET type; two fields also carry a relationship. The table objects
            ''' are created only to read their names and column names. The order of Add calls is the
            ''' column order of the generated SELECT.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim myConnectionGroup As New ConnectionGroup
                Dim myConnectionPath As New ConnectionPath
                Dim myCrossConnect As New CrossConnect
                Dim myTerminal As New Terminal
                Dim myConnectionMultiple As New ConnectionMultiple
                Dim myAssignmentList As New View.AssignmentList
                Dim myCrossJack As New CrossJack
                m_DbFields = New DBFieldCollection
                ' AssignmentGUID is read from CrossConnect itself; the AssignmentList columns
                ' below come from the left join on this value, so they are NULL when it matches no
                ' assignment.
                m_DbFields.Add(New DBField(myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.AssignmentGUID), Fields.AssignmentGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(myAssignmentList.ViewName, myAssignmentList.Fn(AssignmentList.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myAssignmentList.ViewName, myAssignmentList.Fn(AssignmentList.Fields.Item_Type), Fields.Item_Type.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myAssignmentList.ViewName, myAssignmentList.Fn(AssignmentList.Fields.Port), Fields.Port.ToString, GetType(String)))
                ' ConnectionGUID is taken from ConnectionPath.ConnectionGroupGUID, so it
                ' identifies the connection group that owns the path, not the path.
                m_DbFields.Add(New DBField(myConnectionPath.TableName, myConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID), Fields.ConnectionGUID.ToString, GetType(System.Guid)))
                ' Uses a different Add overload that takes ConnectionGroup's existing
                ' Connection_Name field object and the name it gets in this view, instead of
                ' building a new DBField.
                m_DbFields.Add(myConnectionGroup(ConnectionGroup.Fields.Connection_Name), Fields.Connection_Name.ToString)
                m_DbFields.Add(New DBField(myConnectionPath.TableName, myConnectionPath.Fn(ConnectionPath.Fields.GUID), Fields.PathGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(myConnectionPath.TableName, myConnectionPath.Fn(ConnectionPath.Fields.Path_Number), Fields.Path_Number.ToString, GetType(Integer)))
                'ConnectionPath Status
                m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Status.ToString, GetType(String)))
                ' BuildingGUID comes from Terminal and carries Building.GUIDRelationship. Terminal
                ' is reached only through the left join on ConnectionMultiple, so this is NULL for
                ' paths with no terminal connection.
                m_DbFields.Add(New DBField(myTerminal.TableName, myTerminal.Fn(Terminal.Fields.BuildingGUID), Fields.BuildingGUID.ToString, GetType(System.Guid), Building.GUIDRelationship))
                ' TerminalGUID is read from ConnectionMultiple rather than Terminal; the inner
                ' join on Terminal.GUID makes the two equal whenever a row is present.
                m_DbFields.Add(New DBField(myConnectionMultiple.TableName, myConnectionMultiple.Fn(ConnectionMultiple.Fields.TerminalGUID), Fields.TerminalGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(myTerminal.TableName, myTerminal.Fn(Terminal.Fields.Terminal_Name), Fields.Terminal_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myConnectionMultiple.TableName, myConnectionMultiple.Fn(ConnectionMultiple.Fields.Binding_Post), Fields.Binding_Post.ToString, GetType(Integer)))
                m_DbFields.Add(New DBField(myConnectionMultiple.TableName, myConnectionMultiple.Fn(ConnectionMultiple.Fields.FrameGUID), Fields.FrameGUID.ToString, GetType(System.Guid), TerminalFrame.GUIDRelationship))
                m_DbFields.Add(New DBField(myConnectionMultiple.TableName, myConnectionMultiple.Fn(ConnectionMultiple.Fields.Row_Number), Fields.Row_Number.ToString, GetType(Integer)))
                m_DbFields.Add(New DBField(myConnectionMultiple.TableName, myConnectionMultiple.Fn(ConnectionMultiple.Fields.Block_Number), Fields.Block_Number.ToString, GetType(Integer)))
                m_DbFields.Add(New DBField(myConnectionMultiple.TableName, myConnectionMultiple.Fn(ConnectionMultiple.Fields.Pin_Number), Fields.Pin_Number.ToString, GetType(Integer)))
                m_DbFields.Add(New DBField(myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.Floor), Fields.Floor.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.Room), Fields.Room.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myCrossJack.TableName, myCrossJack.Fn(CrossJack.Fields.Jack), Fields.Jack.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_1), Fields.Connectivity_Misc_1.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_2), Fields.Connectivity_Misc_2.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_3), Fields.Connectivity_Misc_3.ToString, GetType(String)))
                Return m_DbFields
            End Function
            ''' <summary>
            ''' Builds a comma-separated SELECT list by walking ViewFields in order, then a FROM
            ''' clause from the shared join helpers. databaseType affects only how each ordinary
            ''' field is formatted.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim myConnectionPath As New ConnectionPath
                    Dim myCrossConnect As New CrossConnect
                    Dim myCrossPath As New CrossPath
                    Dim myTerminal As New Terminal
                    Dim myConnectionMultiple As New ConnectionMultiple
                    Dim myconnectionGroup As New ConnectionGroup
                    Dim myAssignmentList As New View.AssignmentList
                    Dim CrossJack As New CrossJack
                    Dim currentDBField As DBField
                    Dim addComma As Boolean
                    ' 1500 is only the starting capacity; the builder grows if the text is longer.
                    Dim sb As New System.Text.StringBuilder(1500)
                    sb.Append("SELECT ")
                    For Each currentDBField In ViewFields
                        ' addComma is False only for the first field, so the list never starts
                        ' with a comma.
                        If addComma Then sb.Append(",")
                        'Special cases
                        If currentDBField.NameInView = Fields.Status.ToString Then
                            ' Status is registered with an empty source table and column, so it
                            ' has no source column to format; its whole expression comes from
                            ' ConnectionPathAssignmentList.StatusFieldQueryText, given the
                            ' CrossConnect and ConnectionPath objects and the alias.
                            sb.Append(ConnectionPathAssignmentList.StatusFieldQueryText(myCrossConnect, myConnectionPath, currentDBField.NameInView))
                        Else
                            sb.Append(currentDBField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        addComma = True
                    Next
                    sb.Append(FROM)
                    ' Cross-connects are kept only when a CrossPath row references them.
                    sb.Append(SQLInnerJoin(myCrossPath.TableName, myCrossPath.Fn(CrossPath.Fields.CrossConnectGUID), myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.GUID), True))
                    ' The left joins keep cross-connects that have no jack or no assignment, with
                    ' Jack and the AssignmentList columns NULL.
                    sb.Append(SQLLeftOuterJoin(myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.GUID), CrossJack.TableName, CrossJack.Fn(CrossJack.Fields.CrossConnectGUID)))
                    sb.Append(SQLLeftOuterJoin(myCrossConnect.TableName, myCrossConnect.Fn(CrossConnect.Fields.AssignmentGUID), myAssignmentList.ViewName, myAssignmentList.Fn(AssignmentList.Fields.GUID)))
                    ' The right outer join keeps every ConnectionPath row that has a
                    ' ConnectionGroup, even with no CrossPath, in which case all cross-connect
                    ' columns are NULL.
                    sb.Append(RIGHTOUTERJOIN)
                    sb.Append(SQLInnerJoin(myConnectionPath.TableName, myConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID), myconnectionGroup.TableName, myconnectionGroup.Fn(ConnectionGroup.Fields.GUID), True))
                    ' This ON clause links the cross-path side to the connection path side of the
                    ' right outer join.
                    sb.Append(SQLOn(myCrossPath.TableName, myCrossPath.Fn(CrossPath.Fields.ConnectionPathGUID), myConnectionPath.TableName, myConnectionPath.Fn(ConnectionPath.Fields.GUID)))
                    ' Paths with no ConnectionMultiple row are kept by this left join. A path with
                    ' two ConnectionMultiple rows yields two output rows, so counts taken over
                    ' this view count rows, not distinct paths.
                    sb.Append(" LEFT OUTER JOIN ")
                    sb.Append(SQLInnerJoin(myTerminal.TableName, myTerminal.Fn(Terminal.Fields.GUID), myConnectionMultiple.TableName, myConnectionMultiple.Fn(ConnectionMultiple.Fields.TerminalGUID), True))
                    sb.Append(SQLOn(myConnectionPath.TableName, myConnectionPath.Fn(ConnectionPath.Fields.GUID), myConnectionMultiple.TableName, myConnectionMultiple.Fn(ConnectionMultiple.Fields.ConnectionPathGUID)))
                    Return sb.ToString
                End Get
            End Property
        End Class

        Partial Public Class BuildingFillPercentage_Group
            Implements IClsDatabaseView, IClsDataDefinition

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Names double as NameInView keys and as the unqualified names that Fn returns.
            ''' </summary>
            Public Enum Fields
                ConnectionGUID
                BuildingGUID
                TerminalGUID
                Status
                Total_Paths_In_Group
            End Enum

            ''' <summary>
            ''' Each call returns a new MetaSchemaProperties whose ActionClass holds "Building".
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objProperties As New DBSchema.MetaSchemaProperties
                objProperties.ActionClass.Add("Building")
                Return objProperties
            End Function


            ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' The four key columns are read by name from the BuildingAssignmentList view.
            ''' Total_Paths_In_Group has this view as its table and an empty source column, because
            ''' its value is computed in the query, not read.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim myBuildingAssignmentList As New View.BuildingAssignmentList
                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(myBuildingAssignmentList.ViewName, myBuildingAssignmentList.Fn(BuildingAssignmentList.Fields.ConnectionGUID), Fields.ConnectionGUID.ToString, GetType(System.Guid), Nothing))
                m_DbFields.Add(New DBField(myBuildingAssignmentList.ViewName, myBuildingAssignmentList.Fn(BuildingAssignmentList.Fields.BuildingGUID), Fields.BuildingGUID.ToString, GetType(System.Guid), Nothing))
                m_DbFields.Add(New DBField(myBuildingAssignmentList.ViewName, myBuildingAssignmentList.Fn(BuildingAssignmentList.Fields.TerminalGUID), Fields.TerminalGUID.ToString, GetType(System.Guid), Nothing))
                m_DbFields.Add(New DBField(myBuildingAssignmentList.ViewName, myBuildingAssignmentList.Fn(BuildingAssignmentList.Fields.Status), Fields.Status.ToString, GetType(String), Nothing))
                m_DbFields.Add(New DBField(ViewName, String.Empty, Fields.Total_Paths_In_Group.ToString, GetType(Integer)))
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Produces SELECT key columns, COUNT(*) FROM the BuildingAssignmentList view, GROUP BY
            ''' every key column. For example, three rows sharing connection, building, terminal and
            ''' status collapse into one row with Total_Paths_In_Group 3.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim myBuildingAssignmentList As New View.BuildingAssignmentList
                    Dim currentDBField As DBField
                    Dim sb As New System.Text.StringBuilder(1500)
                    Dim addComma As Boolean = False
                    sb.Append("SELECT ")
                    For Each currentDBField In ViewFields
                        If addComma Then sb.Append(",")
                        ' The count column is matched by name and written as COUNT(*) with an
                        ' alias, because it has no source column to format.
                        If currentDBField.NameInView = Fields.Total_Paths_In_Group.ToString Then
                            sb.Append("COUNT(*) AS ")
                            sb.Append(currentDBField.NameInView)
                        Else
                            sb.Append(currentDBField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        addComma = True
                    Next
                    sb.Append(FROM)
                    ' FROM takes the bare view name, so that view must already exist in the
                    ' database when this one is created.
                    sb.Append(myBuildingAssignmentList.ViewName)
                    sb.Append(GROUPBY)
                    addComma = False
                    For Each currentDBField In ViewFields
                        ' The count column is left out of the GROUP BY because it is an aggregate.
                        If currentDBField.NameInView <> Fields.Total_Paths_In_Group.ToString Then
                            If addComma Then sb.Append(",")
                            sb.Append(currentDBField.PermName(True))
                        End If
                        ' addComma is set even after the skipped count column. The list is correct
                        ' only while Total_Paths_In_Group stays the last field in GetFields; if it
                        ' came first, the GROUP BY list would begin with a comma.
                        addComma = True
                    Next
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' With includeTableName it returns the qualified form, view name, a dot, then the
            ''' column name, from ViewNameShared; otherwise it returns the bare column name.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional includeTableName As Boolean = False) As String
                Get
                    If includeTableName Then Return String.Concat(ViewNameShared, ".", whichField.ToString)
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Same lazy lookup as in BuildingAssignmentList: reading ViewFields builds the
            ''' collection if needed, then the key is the enum member's name.
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns ViewNameShared, which BuildingFillPercentage_Total uses as its FROM source.
            ''' </summary>
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class
        Partial Public Class BuildingFillPercentage_Total
            Implements IClsDatabaseView, IClsDataDefinition

            Public Sub New()

            End Sub

            Public Enum Fields
                ConnectionGUID
                BuildingGUID
                TerminalGUID
                Combined_Total
            End Enum

            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objProperties As New DBSchema.MetaSchemaProperties
                objProperties.ActionClass.Add("Building")
                Return objProperties
            End Function

            ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' The three key columns come from the group view. Status is dropped here, so rows that
            ''' differ only in status merge in the total. Combined_Total has no source column and is
            ''' computed in the query.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim myBuildingFillPerc_Group As New BuildingFillPercentage_Group
                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(myBuildingFillPerc_Group.ViewName, myBuildingFillPerc_Group.Fn(BuildingFillPercentage_Group.Fields.ConnectionGUID), Fields.ConnectionGUID.ToString, GetType(System.Guid), Nothing))
                m_DbFields.Add(New DBField(myBuildingFillPerc_Group.ViewName, myBuildingFillPerc_Group.Fn(BuildingFillPercentage_Group.Fields.BuildingGUID), Fields.BuildingGUID.ToString, GetType(System.Guid), Nothing))
                m_DbFields.Add(New DBField(myBuildingFillPerc_Group.ViewName, myBuildingFillPerc_Group.Fn(BuildingFillPercentage_Group.Fields.TerminalGUID), Fields.TerminalGUID.ToString, GetType(System.Guid), Nothing))
                m_DbFields.Add(New DBField(ViewName, String.Empty, Fields.Combined_Total.ToString, GetType(Integer)))
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Produces SELECT key columns, SUM of Total_Paths_In_Group FROM the group view, GROUP
            ''' BY the keys. For example, two status rows for the same connection, building and
            ''' terminal with counts 3 and 2 give one row with Combined_Total 5.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim myBuildingFillPerc_Group As New View.BuildingFillPercentage_Group
                    Dim currentDBField As DBField
                    Dim sb As New System.Text.StringBuilder(1500)
                    Dim addComma As Boolean = False
                    sb.Append("SELECT ")
                    For Each currentDBField In ViewFields
                        If addComma Then sb.Append(",")
                        ' Combined_Total is matched by name and written as a SUM expression with
                        ' an alias instead of a plain column.
                        If currentDBField.NameInView = Fields.Combined_Total.ToString Then
                            sb.Append("SUM(")
                            ' The column inside SUM is left unqualified because the group view is
                            ' the only source in the FROM clause.
                            sb.Append(myBuildingFillPerc_Group.Fn(BuildingFillPercentage_Group.Fields.Total_Paths_In_Group))
                            sb.Append(") AS ")
                            sb.Append(currentDBField.NameInView)
                        Else
                            sb.Append(currentDBField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        addComma = True
                    Next
                    sb.Append(FROM)
                    ' Depends on the BuildingFillPercentage_Group view already existing under this
                    ' name.
                    sb.Append(myBuildingFillPerc_Group.ViewName)
                    sb.Append(GROUPBY)
                    addComma = False
                    For Each currentDBField In ViewFields
                        ' As in the group view, skipping the aggregate while still setting
                        ' addComma works only because Combined_Total is the last field added.
                        If currentDBField.NameInView <> Fields.Combined_Total.ToString Then
                            If addComma Then sb.Append(",")
                            sb.Append(currentDBField.PermName(True))
                        End If
                        addComma = True
                    Next
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Same naming rule as the group view's Fn, but any qualified name uses this class's
            ''' ViewNameShared.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional includeTableName As Boolean = False) As String
                Get
                    If includeTableName Then Return String.Concat(ViewNameShared, ".", whichField.ToString)
                    Return whichField.ToString
                End Get
            End Property
        End Class

    End Class

End Namespace
