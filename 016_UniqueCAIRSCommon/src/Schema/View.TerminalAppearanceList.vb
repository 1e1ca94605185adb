' Defines database views for resolved subscriber commanding officers and for terminal appearances.
' Each class lists its columns as DBField objects and builds the SELECT text used to create its
' view. TerminalAppearanceList joins connection groups, paths, multiples, terminals and buildings.
' It adds the cross path table twice under in and out aliases, and the assignment list by path,
' then derives a Yes/No Connected column from the two aliases. TerminalAppearanceUsage selects
' from the TerminalAppearanceList view by name, so that view has to exist before this one is
' created.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class SubCommandingOfficerResolved
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Takes the SubscribersTCOResolved view's field list as this view's columns. Each
            ''' field gets its permanent name set to its name in that view, and its table set to
            ''' that view's name, so every column is read from the resolved subscriber view. The
            ''' commanding officer GUID column from OrgData is then appended.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim schSubscriberMain As New SubscribersTCOResolved
                Dim schOrgData As New OrgData
                m_DbFields = schSubscriberMain.ViewFields

                Dim field As DBField
                For Each field In schSubscriberMain.ViewFields
                    With field
                        .PermName = .NameInView
                        .TableName = schSubscriberMain.ViewName
                    End With
                Next
                ' The key is the enum member's name, which is the name AdditionalViewFieldItem
                ' uses to find this column again.
                m_DbFields.Add(schOrgData(OrgData.Fields.CommandingOfficerGUID), AdditionalFields.CommandingOfficerGuidResolved.ToString)

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Looks the column up by the enum member's name, which must equal the key the field
            ''' was stored under. The first call fills m_DbFields from ViewFields.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As SubscriberMain.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Only names added beyond the resolved subscriber fields, such as
            ''' CommandingOfficerGuidResolved, are found through this enum.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Example: FnAdditional(CommandingOfficerGuidResolved, True) gives the view name
            ''' followed by ".CommandingOfficerGuidResolved". Passing False gives the bare name.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return Me.ViewName & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            ''' <summary>
            ''' One property serves both interfaces, so the table-or-view name and the view name are
            ''' always the same ViewNameShared value.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class
        Partial Public Class TerminalAppearanceList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Records Building as the only action class for this view.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
                props.ActionClass.Add("Building")

                Return props
            End Function

            ''' <summary>
            ''' Builds the SELECT list in the order of ViewFields. It then builds a FROM clause of
            ''' inner joins from group to building, two left joins to the cross path aliases, and a
            ''' left join to the assignment list by path.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim schConnectionGroup As New ConnectionGroup
                    Dim schConnectionPath As New ConnectionPath
                    Dim schConnectionMultiple As New ConnectionMultiple
                    Dim schBuilding As New Building
                    Dim schTerminal As New Terminal
                    Dim schViewAssignmentList As New View.AssignmentListByPath
                    Dim schCrossPath As New CrossPath
                    Dim querySb As New System.Text.StringBuilder(1500)
                    Dim dbFieldCurrent As DBField
                    Dim isNotFirstField As Boolean

                    querySb.Append("SELECT ")
                    For Each dbFieldCurrent In Me.ViewFields
                        ' The flag becomes true after the first column, so commas go only between
                        ' items and the list never starts with one.
                        If isNotFirstField Then
                            querySb.Append(",")
                        End If

                        ' Connected is stored in GetFields with an empty table and an empty field
                        ' name, so it has no source column. Its SELECT item is the CASE expression
                        ' from ConnectedFieldQueryText instead.
                        If dbFieldCurrent.NameInView = TerminalAppearanceList.Fields.Connected.ToString Then
                            querySb.Append(Me.ConnectedFieldQueryText(schCrossPath, dbFieldCurrent.NameInView))
                        Else
                            querySb.Append(dbFieldCurrent.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        isNotFirstField = True
                    Next
                    querySb.Append(FROM)
                    ' The inner joins run group to path, path to multiple, multiple to terminal
                    ' and terminal to building. A multiple appears in the view only when all of
                    ' these rows match. Only this first join passes True.
                    querySb.Append(ADOMod.SQLInnerJoin(schConnectionGroup.TableName, schConnectionGroup.Fn(ConnectionGroup.Fields.GUID), schConnectionPath.TableName, schConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID), True))
                    querySb.Append(ADOMod.SQLInnerJoin(schConnectionPath.TableName, schConnectionPath.Fn(ConnectionPath.Fields.GUID), schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.ConnectionPathGUID)))
                    querySb.Append(ADOMod.SQLInnerJoin(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.TerminalGUID), schTerminal.TableName, schTerminal.Fn(Terminal.Fields.GUID)))
                    querySb.Append(ADOMod.SQLInnerJoin(schTerminal.TableName, schTerminal.Fn(Terminal.Fields.BuildingGUID), schBuilding.TableName, schBuilding.Fn(Building.Fields.GUID)))

                    ' The cross path table is joined twice under separate aliases: once matching
                    ' the multiple as MultipleGUID (out) and once as InMultipleGUID (in). Left
                    ' joins keep multiples that have no cross path, with nulls in that alias. Each
                    ' matching cross path row gives its own result row.
                    querySb.Append(ADOMod.SQLLeftOuterJoin(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.GUID), schCrossPath.TableName, schCrossPath.Fn(CrossPath.Fields.MultipleGUID), False, TerminalAppearanceList.mc_OutCrossPathTable))
                    querySb.Append(ADOMod.SQLLeftOuterJoin(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.GUID), schCrossPath.TableName, schCrossPath.Fn(CrossPath.Fields.InMultipleGUID), False, TerminalAppearanceList.mc_InCrossPathTable))

                    ' Left join, so paths without an assignment still appear, with null
                    ' Item_Number_or_Name and Port.
                    querySb.Append(ADOMod.SQLLeftOuterJoin(schConnectionPath.TableName, schConnectionPath.Fn(ConnectionPath.Fields.GUID), schViewAssignmentList.ViewName, schViewAssignmentList.Fn(AssignmentListByPath.Fields.PathGUID)))

                    Return querySb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member's name, which equals the column's name in the view because
            ''' GetFields names every column with Fields.X.ToString.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Builds the column list on first use and returns the cached collection afterwards.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = Me.GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' The order of Add calls is the column order of the SELECT list built in
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim schConnectionGroup As New ConnectionGroup
                Dim schConnectionPath As New ConnectionPath
                Dim schConnectionMultiple As New ConnectionMultiple
                Dim schBuilding As New Building
                Dim schTerminal As New Terminal
                Dim schViewAssignmentList As New View.AssignmentListByPath

                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.GUID), TerminalAppearanceList.Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schConnectionGroup.TableName, schConnectionGroup.Fn(ConnectionGroup.Fields.GUID), TerminalAppearanceList.Fields.ConnectionGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.ConnectionPathGUID), TerminalAppearanceList.Fields.ConnectionPathGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schBuilding.TableName, schBuilding.Fn(Building.Fields.GUID), TerminalAppearanceList.Fields.BuildingGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schBuilding.TableName, schBuilding.Fn(Building.Fields.Building_Name), TerminalAppearanceList.Fields.Building_Name.ToString, GetType(String)))
                ' TerminalGUID and FrameGUID are the only columns here that carry a relationship
                ' argument, Terminal's and TerminalFrame's GUIDRelationship respectively.
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.TerminalGUID), TerminalAppearanceList.Fields.TerminalGUID.ToString, GetType(Guid), Terminal.GUIDRelationship))
                m_DbFields.Add(New DBField(schConnectionGroup.TableName, schConnectionGroup.Fn(ConnectionGroup.Fields.Connection_Name), TerminalAppearanceList.Fields.Connection_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schConnectionPath.TableName, schConnectionPath.Fn(ConnectionPath.Fields.Path_Number), TerminalAppearanceList.Fields.Path_Number.ToString, GetType(Int32)))
                m_DbFields.Add(New DBField(schViewAssignmentList.ViewName, schViewAssignmentList.Fn(AssignmentListByPath.Fields.Item_Number_or_Name), TerminalAppearanceList.Fields.Item_Number_or_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schViewAssignmentList.ViewName, schViewAssignmentList.Fn(AssignmentListByPath.Fields.Port), TerminalAppearanceList.Fields.Port.ToString, GetType(String)))
                ' Empty table and field mark Connected as computed. CreateViewSelectQueryText
                ' recognises it by its NameInView and substitutes the CASE expression.
                m_DbFields.Add(New DBField(String.Empty, String.Empty, TerminalAppearanceList.Fields.Connected.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.Binding_Post), TerminalAppearanceList.Fields.Binding_Post.ToString, GetType(Int32)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.FrameGUID), TerminalAppearanceList.Fields.FrameGUID.ToString, GetType(Guid), TerminalFrame.GUIDRelationship))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.Row_Number), TerminalAppearanceList.Fields.Row_Number.ToString, GetType(Int16)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.Block_Number), TerminalAppearanceList.Fields.Block_Number.ToString, GetType(Int16)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.Pin_Number), TerminalAppearanceList.Fields.Pin_Number.ToString, GetType(Int16)))
                m_DbFields.Add(New DBField(schConnectionPath.TableName, schConnectionPath.Fn(ConnectionPath.Fields.Working), TerminalAppearanceList.Fields.Working.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(schConnectionPath.TableName, schConnectionPath.Fn(ConnectionPath.Fields.Reserved), TerminalAppearanceList.Fields.Reserved.ToString, GetType(Boolean)))
                ' These four ordering columns have no table and use a literal null cast to INT as
                ' their source, so the view always returns NULL for them, typed as Int32.
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", TerminalAppearanceList.Fields.ApparanceOrder.ToString, GetType(Int32)))
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", TerminalAppearanceList.Fields.PairOrder.ToString, GetType(Int32)))
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", TerminalAppearanceList.Fields.ConnSeqOrder.ToString, GetType(Int32)))
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", TerminalAppearanceList.Fields.RelSeqOrder.ToString, GetType(Int32)))
                ' Named by the client's FacilitiesConnectivityControl (ConnectionMultiple's).
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.terminalAppearanceKEY), TerminalAppearanceList.Fields.terminalAppearanceKEY.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.terminalPosition), TerminalAppearanceList.Fields.terminalPosition.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.appearanceKEY), TerminalAppearanceList.Fields.appearanceKEY.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.appearanceNumber), TerminalAppearanceList.Fields.appearanceNumber.ToString, GetType(Int32)))
                m_DbFields.Add(New DBField(schConnectionMultiple.TableName, schConnectionMultiple.Fn(ConnectionMultiple.Fields.ValueVALUE), TerminalAppearanceList.Fields.ValueVALUE.ToString, GetType(String)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Enum-based lookup into the cached columns, filling the cache through ViewFields on
            ''' first use.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Shared by both interfaces, so the name used to create the view and the name used in
            ''' other views' joins are always ViewNameShared.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Returns 'No' only when both the in alias and the out alias have a null
            ''' CrossConnectGUID, which means no cross path matched in either direction. Example: a
            ''' multiple with a cross path only as InMultipleGUID gets a non-null in
            ''' CrossConnectGUID and yields 'Yes'. The expression is aliased with the given column
            ''' name.
            ''' </summary>
            Friend Function ConnectedFieldQueryText(ByVal schCrossPath As CrossPath, ByVal nameOfConnectedField As String) As String
                Return "CASE WHEN " & "(" _
                    & TerminalAppearanceList.mc_InCrossPathTable & "." & schCrossPath.Fn(CrossPath.Fields.CrossConnectGUID) _
                    & " IS NULL)" & " AND " _
                    & "(" _
                    & TerminalAppearanceList.mc_OutCrossPathTable & "." & schCrossPath.Fn(CrossPath.Fields.CrossConnectGUID) _
                    & " IS NULL)" & " THEN 'No' " _
                    & "ELSE 'Yes' " _
                    & "END " & "AS " & nameOfConnectedField
            End Function

        End Class

        Partial Public Class TerminalAppearanceUsage
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Like TerminalAppearanceList, records Building as the only action class.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
                props.ActionClass.Add("Building")

                Return props
            End Function

            ''' <summary>
            ''' Selects over the TerminalAppearanceList view rather than its base tables. The view
            ''' is joined by name with cross paths on ConnectionPathGUID, and with terminal frames
            ''' on FrameGUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim schTA As New TerminalAppearanceList
                    Dim schCrossPath As New CrossPath
                    Dim schTerminalFrame As New TerminalFrame
                    Dim querySb As New System.Text.StringBuilder(1500)

                    ' CreateSelectClause builds the column list from this view's fields for the
                    ' given database type. No column gets special handling here, unlike Connected
                    ' in TerminalAppearanceList.
                    querySb.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    querySb.Append(FROM)
                    ' CrossPath is passed first and the TerminalAppearanceList view second in a
                    ' right outer join. This keeps every appearance row, whether or not a cross
                    ' path shares its connection path.
                    querySb.Append(ADOMod.SQLRightOuterJoin(schCrossPath.TableName, schCrossPath.Fn(CrossPath.Fields.ConnectionPathGUID), schTA.ViewName, schTA.Fn(TerminalAppearanceList.Fields.ConnectionPathGUID), True))
                    ' Left join, so appearances whose FrameGUID matches no terminal frame still
                    ' appear, with null frame columns.
                    querySb.Append(ADOMod.SQLLeftOuterJoin(schTA.ViewName, schTA.Fn(TerminalAppearanceList.Fields.FrameGUID), schTerminalFrame.TableName, schTerminalFrame.Fn(TerminalFrame.Fields.GUID)))


                    Return querySb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member's name as the column name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' The "Used" column name is a fixed string, not a member of Fields, so Fn cannot
            ''' produce it.
            ''' </summary>
            Public ReadOnly Property FnInUse() As String
                Get
                    Return "Used"
                End Get
            End Property

            ''' <summary>
            ''' The column list is built once by GetFields and kept in m_DbFields for later calls.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = Me.GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
        End Class
    End Class
End Namespace
