' Describes the columns of a database view that groups connection paths by building, terminal,
' connection and connection type, and reports per group the lowest and highest path number, the
' lowest and highest binding post, and a count of paths. GetFields fills the shared m_DbFields
' collection; ViewFieldItem fills it through ViewFields on first use and then looks columns up by
' enum name. The Continuous column is registered with no source table or column.
' ContinuousFieldQueryText builds a CASE expression with the alias Continuous that tests whether
' the path numbers in a group form an unbroken run.
Imports Unique.Utilities
Imports Unique.Utilities.SQLContracts

Namespace Schema
Partial Public Class View

    Partial Public Class BuildingCableService
        Implements IClsDatabaseView

#Region "Column Names"
        ''' <summary>
        ''' Each member's name is used both as the column alias in GetFields and as the lookup key
        ''' in ViewFieldItem, so renaming a member renames the view column too.
        ''' </summary>
        Public Enum Fields
            Building_Name
            Directory_Building_Name
            Building_Type
            Terminal_Name
            Terminal_ID
            Terminal_Type
            Connection_Name
            Start_Path
            End_Path
            Continuous
            First_Binding_Post
            Last_Binding_Post
            Connection_Type
            GUID
            BuildingGUID
            TerminalGUID
            ConnectionGUID
            SiteName
            ' The number of paths (services) of the cable, which 018 ConnectionGroup lists by building service.
            ServiceCount
        End Enum
#End Region

        ''' <summary>
        ''' Assigns m_DbFields as well as returning it, so each call replaces any cached collection.
        ''' Columns marked GroupBy form the grouping key; Min, Max and Count columns are computed
        ''' for each group.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim BuildingTbl As New Building
            Dim TerminalTbl As New Terminal
            Dim BuildingTypeTbl As New BuildingType
            Dim TerminalTypeTbl As New TerminalType
            Dim ConnectionGroupTbl As New ConnectionGroup
            Dim ConnectionPathTbl As New ConnectionPath
            Dim ConnectionTypeTbl As New ConnectionType
            Dim ConnectionMultipleTbl As New ConnectionMultiple

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(BuildingTbl.TableName, BuildingTbl.Fn(Building.Fields.Building_Name), Fields.Building_Name.ToString, GetType(String), , DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(BuildingTbl.TableName, BuildingTbl.Fn(Building.Fields.Directory_Building_Name), Fields.Directory_Building_Name.ToString, GetType(String), , DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(BuildingTypeTbl.TableName, BuildingTypeTbl.Fn(BuildingType.Fields.Building_Type), Fields.Building_Type.ToString, GetType(String), , DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(TerminalTbl.TableName, TerminalTbl.Fn(Terminal.Fields.Terminal_Name), Fields.Terminal_Name.ToString, GetType(String), , DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(TerminalTbl.TableName, TerminalTbl.Fn(Terminal.Fields.Terminal_ID), Fields.Terminal_ID.ToString, GetType(String), , DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(TerminalTypeTbl.TableName, TerminalTypeTbl.Fn(TerminalType.Fields.Terminal_Type), Fields.Terminal_Type.ToString, GetType(String), , DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(ConnectionGroupTbl.TableName, ConnectionGroupTbl.Fn(ConnectionGroup.Fields.Connection_Name), Fields.Connection_Name.ToString, GetType(String), , DBField.SqlAggregateType.GroupBy))
            ' Start_Path and End_Path both read Path_Number; Min and Max give the ends of the path
            ' range within one group.
            m_DbFields.Add(New DBField(ConnectionPathTbl.TableName, ConnectionPathTbl.Fn(ConnectionPath.Fields.Path_Number), Fields.Start_Path.ToString, GetType(Int32), , DBField.SqlAggregateType.Min))
            m_DbFields.Add(New DBField(ConnectionPathTbl.TableName, ConnectionPathTbl.Fn(ConnectionPath.Fields.Path_Number), Fields.End_Path.ToString, GetType(Int32), , DBField.SqlAggregateType.Max))
            ' No table, column or aggregate is given, so this column's value does not come from a
            ' plain column read.
            m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Continuous.ToString, GetType(String), , DBField.SqlAggregateType.None, Nothing, , Nothing, Nothing))


            ' The same Binding_Post column is read twice, with Min and Max, to give the first and
            ' last post of the group.
            m_DbFields.Add(New DBField(ConnectionMultipleTbl.TableName, ConnectionMultipleTbl.Fn(ConnectionMultiple.Fields.Binding_Post), Fields.First_Binding_Post.ToString, GetType(Int32), , DBField.SqlAggregateType.Min))
            m_DbFields.Add(New DBField(ConnectionMultipleTbl.TableName, ConnectionMultipleTbl.Fn(ConnectionMultiple.Fields.Binding_Post), Fields.Last_Binding_Post.ToString, GetType(Int32), , DBField.SqlAggregateType.Max))
            m_DbFields.Add(New DBField(ConnectionTypeTbl.TableName, ConnectionTypeTbl.Fn(ConnectionType.Fields.Connection_Type), Fields.Connection_Type.ToString, GetType(String), , DBField.SqlAggregateType.GroupBy))


            ' BuildingGUID is read from the Terminal table, and ConnectionGUID from
            ' ConnectionPath's ConnectionGroupGUID, not from the Building or ConnectionGroup GUID
            ' columns.
            m_DbFields.Add(New DBField(TerminalTbl.TableName, TerminalTbl.Fn(Terminal.Fields.BuildingGUID), Fields.BuildingGUID.ToString, GetType(Guid), , DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(ConnectionPathTbl.TableName, ConnectionPathTbl.Fn(ConnectionPath.Fields.ConnectionGroupGUID), Fields.ConnectionGUID.ToString, GetType(Guid), , DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(ConnectionMultipleTbl.TableName, ConnectionMultipleTbl.Fn(ConnectionMultiple.Fields.TerminalGUID), Fields.TerminalGUID.ToString, GetType(Guid), , DBField.SqlAggregateType.GroupBy))
            ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.SiteName.ToString, GetType(String)))
            ' Counts ConnectionPath GUIDs per group, which gives the number of paths grouped under
            ' each building service.
            m_DbFields.Add(New DBField(ConnectionPathTbl.TableName, ConnectionPathTbl.Fn(ConnectionPath.Fields.GUID), Fields.ServiceCount.ToString, GetType(Int32), , DBField.SqlAggregateType.Count))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Fills the cache through ViewFields if it is empty, then finds the column by the enum
        ''' member's name. This works only because every alias in GetFields is that same name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''''''''''''''''''''''''''''''''''''''''''''''
        '''' Specifics
        ''''''''''''''''''''''''''''''''''''''''''''''
        Private Function ContinuousFieldQueryText(ByVal databaseType As DBField.EnumDBType) As String
            Dim ConnectionPathTbl As New ConnectionPath
            Dim sb As New System.Text.StringBuilder(1024)
            ' The run is unbroken when MAX - MIN + 1 equals COUNT. For paths 3, 4 and 5: 5 - 3 + 1
            ' = 3 = 3, so 'Yes'. For paths 3 and 5: 5 - 3 + 1 = 3 ≠ 2, so 'No'. Repeated numbers
            ' also give 'No': for 3, 3 and 4, 4 - 3 + 1 = 2 ≠ 3.
            sb.Append("CASE WHEN ")
            sb.Append("MAX(")
            sb.Append(ConnectionPathTbl.Fn(ConnectionPath.Fields.Path_Number, True))
            sb.Append(") - ")
            sb.Append("MIN(")
            sb.Append(ConnectionPathTbl.Fn(ConnectionPath.Fields.Path_Number, True))
            sb.Append(") + 1 = ")
            sb.Append("COUNT(")
            sb.Append(ConnectionPathTbl.Fn(ConnectionPath.Fields.Path_Number, True))
            sb.Append(CLOSEPAR)
            sb.Append(" THEN 'Yes' ")
            sb.Append("ELSE 'No' ")
            sb.Append("END ")
            sb.Append("AS ")
            ' The alias matches Fields.Continuous, so the computed value appears under the same
            ' column name that GetFields registers.
            sb.Append(Fields.Continuous.ToString)
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Returns the name of the database view for this meta data class
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Both interface members return the same shared name.
                Return ViewNameShared
            End Get
        End Property
    End Class
End Class
End Namespace
