' Describes the ConfiguredSetsLocationMisc view. The Fields enum names its columns, Fn turns a
' member into a column name with or without a view prefix, and ViewFields builds the column
' collection once and caches it in m_DbFields for ViewFieldItem and later reads. CreateOuterApply
' writes a correlated OUTER APPLY subquery into a StringBuilder and registers that subquery's
' joins on a separate DAOSqlJoin. GetOuterApplyFields supplies the subquery's two output columns.
' The subquery walks from an assignment's cross-connect through terminal, building, path and
' connection group, and exposes its result under mc_ApplySubQueryName.
#Region "Imports"

Imports Unique.CAIRS.Common.Schema.View.ConfiguredSetsLocationMisc
Imports Unique.Utilities

#End Region

Namespace Schema
Partial Public Class View
    Partial Public Class ConfiguredSetsLocationMisc
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

#Region "Methods"

        ' This view populates for every set that has at least one connection path. The inner apply extract the first connection of those possible paths.
        '
        '		select  tga.GUID as Assignment_GUID, 
        '			tgc.AssignmentGUID as TGC_AssignmentGUID, 
        '			tgc.GUID as TGC_GUID, 
        '			tgct.CrossConnectGUID as TGCT_CrossConnectGUID, 
        '			tgct.TerminalGUID as TGCT_TerminalGUID, 
        '			tet.Building_GUID as ET_Building_GUID, 
        '			tgcp.CrossTerminalGUID as TGCP_CrossTerminalGUID, 
        '			tgcp.ConnectionPathGUID as TGCP_ConnectionPathGUID, 
        '			tgcp.GUID as TGCP_GUID, 
        '			tcp.ConnectionGroupGUID as TCP_ConnectionGroupGUID, 
        '			tcg.GUID as TCG_GUID, 
        '			tcg.Connection_Name as TCG_Connection_Name
        '		from TEXAssignment as tga
        '		         left outer join TGCCrossConnect as tgc on tga.GUID = tgc.AssignmentGUID
        '		         left outer join TGCCrossConnectTerminal as tgct on tgc.GUID = tgct.CrossConnectGUID
        '		         left outer join TEXTerminal as tet on tgct.TerminalGUID = tet.GUID
        '		         left outer join TGCCrossConnectPath as tgcp on tgct.GUID = tgcp.CrossTerminalGUID
        '		         left outer join TGCConnectionPath as tcp on tgcp.ConnectionPathGUID = tcp.GUID
        '		         left outer join TGCConnectionGroup as tcg on tcp.ConnectionGroupGUID = tcg.GUID

        Private Sub CreateOuterApply(ByVal join As Unique.CoreBase.Root.DAOCore.DAOSqlJoin,
                                     ByVal str As System.Text.StringBuilder,
                                     ByVal sch As QuerySchema,
                         ByVal databaseType As DBField.EnumDBType)
            ' OUTER APPLY runs the parenthesised subquery once for each outer row and keeps outer
            ' rows for which it returns nothing, leaving their First_Connection and First_Pair
            ' NULL.
            str.Append(OUTERAPPLY)
            str.Append("(")

            ' Only the columns from GetOuterApplyFields are selected, so the subquery contributes
            ' just First_Connection and First_Pair to the outer query.
            str.Append(View.CreateSelectClause(GetOuterApplyFields(sch), databaseType, , , False, , 1))
            str.Append(FROM)
            ' These joins go onto join and are not appended to str, so any table text after FROM
            ' depends on how join is rendered. Each join's left table was brought in by an earlier
            ' call: CrossConnect to CrossTerminal, CrossTerminal to CrossPath and to Terminal,
            ' Terminal to Building, CrossPath to ConnectionPath, and ConnectionPath to
            ' ConnectionGroup. Only this first call passes True as its fifth argument.
            join.AddLeftOuterJoin(sch.CrossConnect.TableName, sch.CrossConnect.Fn(CrossConnect.Fields.GUID),
                                  sch.CrossTerminal.TableName, sch.CrossTerminal.Fn(CrossTerminal.Fields.CrossConnectGUID), True, Nothing, False)

            join.AddLeftOuterJoin(sch.CrossTerminal.TableName, sch.CrossTerminal.Fn(CrossTerminal.Fields.GUID),
                                  sch.CrossPath.TableName, sch.CrossPath.Fn(CrossPath.Fields.CrossTerminalGUID), False, Nothing, False)

            ' Terminal and Building hang off CrossTerminal on their own left-joined branch, so a
            ' missing terminal or building nulls only those columns and does not cut the path to
            ' the connection group.
            join.AddLeftOuterJoin(sch.CrossTerminal.TableName, sch.CrossTerminal.Fn(CrossTerminal.Fields.TerminalGUID),
                                  sch.Terminal.TableName, sch.Terminal.Fn(Terminal.Fields.GUID), False, Nothing, False)
            join.AddLeftOuterJoin(sch.Terminal.TableName, sch.Terminal.Fn(Terminal.Fields.BuildingGUID),
                                  sch.Building.TableName, sch.Building.Fn(Building.Fields.GUID), False, Nothing, False)

            join.AddLeftOuterJoin(sch.CrossPath.TableName, sch.CrossPath.Fn(CrossPath.Fields.ConnectionPathGUID),
                                  sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(ConnectionPath.Fields.GUID), False, Nothing, False)
            join.AddLeftOuterJoin(sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID),
                                  sch.ConnectionGroup.TableName, sch.ConnectionGroup.Fn(ConnectionGroup.Fields.GUID), False, Nothing, False)

            ' Assignment is not joined inside the subquery, so this condition ties it to the outer
            ' query's current assignment row through that row's GUID.
            str.Append(WHERE)
            str.Append(ADOMod.SQLCompareFieldExpr(sch.Assignment.Fn(Assignment.Fields.GUID, True), sch.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True), False, "="))
            ' Columns of the applied subquery are addressed through this alias.
            str.Append(") AS ")
            str.Append(mc_ApplySubQueryName)
        End Sub
        Private Function GetOuterApplyFields(ByVal sch As QuerySchema) As DBFieldCollection
            Dim outerFields As New DBFieldCollection
            ' Aliases come from Fields member names, so the subquery's output columns carry the
            ' same names as the view's First_Connection and First_Pair entries. Renaming either
            ' enum member renames the SQL column.
            outerFields.Add(sch.ConnectionGroup(ConnectionGroup.Fields.Connection_Name), Fields.First_Connection.ToString)
            outerFields.Add(sch.ConnectionPath(ConnectionPath.Fields.Path_Number), Fields.First_Pair.ToString)

            Return outerFields
        End Function
#End Region

#Region "Properties"

        ''' <summary>
        ''' The name comes purely from the enum member, without consulting ViewFields. For example,
        ''' Fn(Fields.Floor, True) gives "ConfiguredSetsLocationMisc.Floor" and Fn(Fields.Floor)
        ''' gives "Floor".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "ConfiguredSetsLocationMisc." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built on first read and kept in m_DbFields; ViewFieldItem reuses the same
                ' instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' Lookup is by the enum member's name, so each collection key must equal the
                ' spelling of its Fields member.
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region
        ''' <summary>
        ''' Member names double as SQL column names and as the keys used to look fields up in
        ''' m_DbFields.
        ''' </summary>
        Public Enum Fields
            First_Connection
            First_Pair
            Primary_Number
            GUID
            SiteGUID
            OrganizationGUID
            Building_Name
            Directory_Building_Name
            Floor
            Room
            Jack
            Port_Name
            SwitchGUID
            Site
            Switch_Name
            Organization_Name
            Trouble_Restoration_Priority
            Emergency_Location_Building
            Emergency_Location_Floor
            Emergency_Location_Room
            Set_Misc_1
            Set_Misc_2
            Set_Misc_3
            Set_Misc_4
            Set_Misc_5
            Set_Misc_6
            Set_Misc_7
            Set_Misc_8
            Set_Misc_9
            Set_Misc_10
            Set_Misc_11
            Set_Misc_12
            Set_Misc_13
            Set_Misc_14
            Set_Misc_15
            Set_Misc_16
            Set_Misc_17
            Set_Misc_18
            Set_Misc_19
            Set_Misc_20
        End Enum
    End Class
End Class
End Namespace
