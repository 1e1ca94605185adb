' Defines the cross-connect columns of a bulk-import table and decides which of them to show for a
' chosen connectivity import layout. AddDbFields adds the location columns from
' BulkImportBase_Location first. It then adds a network device reference, two ordering integers,
' one by-position block and twelve building/terminal/connection group/path blocks, all through the
' AddFacilitiesFields overloads. GetFieldsByVisibility maps the same enum names to flags through
' the AddVisibilityPreference overloads. Column names and visibility keys match only because both
' come from Fields.ToString. Constraint and index creation are left to the location base.
Imports Unique.Utilities

Namespace Schema
Public Class BulkImportBase_CrossConnect

    ''' <summary>
    ''' Each member name is used verbatim as a column name and as a dictionary key through ToString,
    ''' so renaming a member renames the import column. All 93 members get a column in AddDbFields.
    ''' The layout is a by-position block with a path usage member, then From and To blocks and ten
    ''' numbered blocks, each holding building, terminal, connection group and four paths.
    ''' </summary>
    Public Enum Fields
        Network_Device_Identifier
        Network_Device_Port
        Terminal_Position
        Path_Position
        Cross_By_Position_Building
        Cross_By_Position_Terminal
        Cross_By_Position_Connection_Group
        Cross_By_Position_Path
        Cross_By_Position_Path_Usage
        Cross_From_Building
        Cross_From_Terminal
        Cross_From_Connection_Group
        Cross_From_Path_1
        Cross_From_Path_2
        Cross_From_Path_3
        Cross_From_Path_4
        Cross_To_Building
        Cross_To_Terminal
        Cross_To_Connection_Group
        Cross_To_Path_1
        Cross_To_Path_2
        Cross_To_Path_3
        Cross_To_Path_4
        Cross_Building_1
        Cross_Terminal_1
        Cross_Connection_Group_1
        Cross_Group_1_Path_1
        Cross_Group_1_Path_2
        Cross_Group_1_Path_3
        Cross_Group_1_Path_4
        Cross_Building_2
        Cross_Terminal_2
        Cross_Connection_Group_2
        Cross_Group_2_Path_1
        Cross_Group_2_Path_2
        Cross_Group_2_Path_3
        Cross_Group_2_Path_4
        Cross_Building_3
        Cross_Terminal_3
        Cross_Connection_Group_3
        Cross_Group_3_Path_1
        Cross_Group_3_Path_2
        Cross_Group_3_Path_3
        Cross_Group_3_Path_4
        Cross_Building_4
        Cross_Terminal_4
        Cross_Connection_Group_4
        Cross_Group_4_Path_1
        Cross_Group_4_Path_2
        Cross_Group_4_Path_3
        Cross_Group_4_Path_4
        Cross_Building_5
        Cross_Terminal_5
        Cross_Connection_Group_5
        Cross_Group_5_Path_1
        Cross_Group_5_Path_2
        Cross_Group_5_Path_3
        Cross_Group_5_Path_4
        Cross_Building_6
        Cross_Terminal_6
        Cross_Connection_Group_6
        Cross_Group_6_Path_1
        Cross_Group_6_Path_2
        Cross_Group_6_Path_3
        Cross_Group_6_Path_4
        Cross_Building_7
        Cross_Terminal_7
        Cross_Connection_Group_7
        Cross_Group_7_Path_1
        Cross_Group_7_Path_2
        Cross_Group_7_Path_3
        Cross_Group_7_Path_4
        Cross_Building_8
        Cross_Terminal_8
        Cross_Connection_Group_8
        Cross_Group_8_Path_1
        Cross_Group_8_Path_2
        Cross_Group_8_Path_3
        Cross_Group_8_Path_4
        Cross_Building_9
        Cross_Terminal_9
        Cross_Connection_Group_9
        Cross_Group_9_Path_1
        Cross_Group_9_Path_2
        Cross_Group_9_Path_3
        Cross_Group_9_Path_4
        Cross_Building_10
        Cross_Terminal_10
        Cross_Connection_Group_10
        Cross_Group_10_Path_1
        Cross_Group_10_Path_2
        Cross_Group_10_Path_3
        Cross_Group_10_Path_4
    End Enum

    ''' <summary>
    ''' Adds the location columns, then 93 cross-connect columns to m_DbFields under TableName: 1
    ''' device identifier, 3 integers, 5 by-position columns and 12 blocks of 7 (12 × 7 = 84), so 1
    ''' + 3 + 5 + 84 = 93. The order of Add calls sets column order, and fnSiteGuid is only passed
    ''' on to the location base.
    ''' </summary>
    Public Sub AddDbFields(ByVal m_DbFields As DBFieldCollection, ByVal TableName As String, ByVal fnSiteGuid As String)
        ' Location columns go in first, so they come before every cross-connect column in the
        ' collection.
        Dim tmpLoc As New BulkImportBase_Location
        tmpLoc.AddDbFields(m_DbFields, TableName, fnSiteGuid)

        ' A NetworkDevice instance is created only to read its identifier field's metadata, so
        ' this import column copies that field's MaxLength and description and stays in step with
        ' the device schema.
        Dim tmpND As New NetworkDevice
        m_DbFields.Add(New DBField(TableName, Fields.Network_Device_Identifier.ToString, False, GetType(String), tmpND(NetworkDevice.Fields.Network_Device_Identifier).MaxLength, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, tmpND(NetworkDevice.Fields.Network_Device_Identifier).FieldDescription, False, Nothing, False, Nothing, Nothing))

        ' The three integer columns pass 0 as length, as every non-string column here does.
        m_DbFields.Add(New DBField(TableName, Fields.Network_Device_Port.ToString, False, GetType(Integer), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "If specified, the port of the network device that connects this record to the network.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Terminal_Position.ToString, False, GetType(Integer), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "If specified, determines the sequence of the cross buildings, terminals, and which connection groups and paths are related.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Path_Position.ToString, False, GetType(Integer), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "If specified, and there are multiple paths within a terminal, determines the sequence of those paths.", False, Nothing, False, Nothing, Nothing))

        ' Five enum arguments resolve to the first overload, whose last parameter is Fields?, so
        ' only the by-position block gets a path usage column and has a single path.
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_By_Position_Building, Fields.Cross_By_Position_Terminal, Fields.Cross_By_Position_Connection_Group, Fields.Cross_By_Position_Path, Fields.Cross_By_Position_Path_Usage)
        ' Seven enum arguments resolve to the four-path overload; the From and To blocks and the
        ' ten numbered blocks below are all built this way, with 7 columns each.
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_From_Building, Fields.Cross_From_Terminal, Fields.Cross_From_Connection_Group, Fields.Cross_From_Path_1, Fields.Cross_From_Path_2, Fields.Cross_From_Path_3, Fields.Cross_From_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_To_Building, Fields.Cross_To_Terminal, Fields.Cross_To_Connection_Group, Fields.Cross_To_Path_1, Fields.Cross_To_Path_2, Fields.Cross_To_Path_3, Fields.Cross_To_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_1, Fields.Cross_Terminal_1, Fields.Cross_Connection_Group_1, Fields.Cross_Group_1_Path_1, Fields.Cross_Group_1_Path_2, Fields.Cross_Group_1_Path_3, Fields.Cross_Group_1_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_2, Fields.Cross_Terminal_2, Fields.Cross_Connection_Group_2, Fields.Cross_Group_2_Path_1, Fields.Cross_Group_2_Path_2, Fields.Cross_Group_2_Path_3, Fields.Cross_Group_2_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_3, Fields.Cross_Terminal_3, Fields.Cross_Connection_Group_3, Fields.Cross_Group_3_Path_1, Fields.Cross_Group_3_Path_2, Fields.Cross_Group_3_Path_3, Fields.Cross_Group_3_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_4, Fields.Cross_Terminal_4, Fields.Cross_Connection_Group_4, Fields.Cross_Group_4_Path_1, Fields.Cross_Group_4_Path_2, Fields.Cross_Group_4_Path_3, Fields.Cross_Group_4_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_5, Fields.Cross_Terminal_5, Fields.Cross_Connection_Group_5, Fields.Cross_Group_5_Path_1, Fields.Cross_Group_5_Path_2, Fields.Cross_Group_5_Path_3, Fields.Cross_Group_5_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_6, Fields.Cross_Terminal_6, Fields.Cross_Connection_Group_6, Fields.Cross_Group_6_Path_1, Fields.Cross_Group_6_Path_2, Fields.Cross_Group_6_Path_3, Fields.Cross_Group_6_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_7, Fields.Cross_Terminal_7, Fields.Cross_Connection_Group_7, Fields.Cross_Group_7_Path_1, Fields.Cross_Group_7_Path_2, Fields.Cross_Group_7_Path_3, Fields.Cross_Group_7_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_8, Fields.Cross_Terminal_8, Fields.Cross_Connection_Group_8, Fields.Cross_Group_8_Path_1, Fields.Cross_Group_8_Path_2, Fields.Cross_Group_8_Path_3, Fields.Cross_Group_8_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_9, Fields.Cross_Terminal_9, Fields.Cross_Connection_Group_9, Fields.Cross_Group_9_Path_1, Fields.Cross_Group_9_Path_2, Fields.Cross_Group_9_Path_3, Fields.Cross_Group_9_Path_4)
        AddFacilitiesFields(m_DbFields, TableName, Fields.Cross_Building_10, Fields.Cross_Terminal_10, Fields.Cross_Connection_Group_10, Fields.Cross_Group_10_Path_1, Fields.Cross_Group_10_Path_2, Fields.Cross_Group_10_Path_3, Fields.Cross_Group_10_Path_4)
    End Sub

    ''' <summary>
    ''' Adds the building (50), terminal (30), connection group (50) and first path (50) string
    ''' columns. It also adds a 20-character path usage column when pathUsage has a value. The
    ''' parameters named cable and pair1 carry the connection group and path members.
    ''' </summary>
    Private Sub AddFacilitiesFields(ByVal m_DbFields As DBFieldCollection, ByVal TableName As String, ByVal building As BulkImportBase_CrossConnect.Fields, ByVal terminal As BulkImportBase_CrossConnect.Fields, ByVal cable As BulkImportBase_CrossConnect.Fields, ByVal pair1 As BulkImportBase_CrossConnect.Fields, ByVal pathUsage As Fields?)
        m_DbFields.Add(New DBField(TableName, building.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Building for cross terminal import.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, terminal.ToString, False, GetType(String), 30, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Terminal for cross terminal import.  Auto-generated when blank.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, cable.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Connection Group for cross path import.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, pair1.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Connection Path for cross path import.", False, Nothing, False, Nothing, Nothing))

        ' The Nothing passed by the four-path overload arrives as a Fields? without a value, so
        ' those blocks skip the usage column.
        If pathUsage.HasValue Then
            m_DbFields.Add(New DBField(TableName, pathUsage.Value.ToString, False, GetType(String), 20, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Path Usage for related connection path.", False, Nothing, False, Nothing, Nothing))
        End If
    End Sub

    ''' <summary>
    ''' Builds a four-path block by reusing the single-path overload for its first four columns and
    ''' then adding paths 2 to 4. Each block is therefore ordered building, terminal, group, then
    ''' paths 1 to 4.
    ''' </summary>
    Private Sub AddFacilitiesFields(ByVal m_DbFields As DBFieldCollection, ByVal TableName As String, ByVal building As BulkImportBase_CrossConnect.Fields, ByVal terminal As BulkImportBase_CrossConnect.Fields, ByVal cable As BulkImportBase_CrossConnect.Fields, ByVal pair1 As BulkImportBase_CrossConnect.Fields, ByVal pair2 As BulkImportBase_CrossConnect.Fields, ByVal pair3 As BulkImportBase_CrossConnect.Fields, ByVal pair4 As BulkImportBase_CrossConnect.Fields)
        ' With seven arguments only the Fields? overload fits, and Nothing becomes a Fields? with
        ' no value.
        AddFacilitiesFields(m_DbFields, TableName, building, terminal, cable, pair1, Nothing)
        m_DbFields.Add(New DBField(TableName, pair2.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Connection Path 2 for cross path import.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, pair3.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Connection Path 3 for cross path import.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, pair4.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Connection Path 4 for cross path import.", False, Nothing, False, Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' Only the location base's constraints are created; nothing here adds constraints on the
    ''' cross-connect columns.
    ''' </summary>
    Friend Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet, ByVal tableName As String)
        Dim tmpLoc As New BulkImportBase_Location
        tmpLoc.CreateForeignKeyConstraints(dsNew, tableName)

    End Sub

    ''' <summary>
    ''' Returns the enum member's name, which is also the column name in AddDbFields and the key in
    ''' GetFieldsByVisibility; for example, Fields.Cross_To_Path_2 gives "Cross_To_Path_2".
    ''' </summary>
    Public Function Fn(ByVal WhichField As Fields) As String
        Fn = WhichField.ToString
    End Function

    ''' <summary>
    ''' Index creation is likewise left entirely to the location base for the same table.
    ''' </summary>
    Friend Sub CreateIndexes(ByVal dsNew As System.Data.DataSet, ByVal tableName As String)
        Dim tmpLoc As New BulkImportBase_Location
        tmpLoc.CreateIndexes(dsNew, tableName)
    End Sub

    ''' <summary>
    ''' Maps each column name to whether it applies under the chosen import option. By_Position
    ''' shows the position integers and the by-position block, Cross_From_Cross_To shows the From
    ''' and To blocks, and Flat_Single_Row shows the ten numbered blocks. It writes 90 keys.
    ''' Network_Device_Identifier, Network_Device_Port and Cross_By_Position_Path_Usage get no
    ''' entry, so reading them through the indexer would throw KeyNotFoundException.
    ''' </summary>
    Public Function GetFieldsByVisibility(ByVal preference As DTO.Table.BulkImportProjectFacilitiesSettings.ConnectivityImportOption) As Dictionary(Of String, Boolean)
        Dim result As New Dictionary(Of String, Boolean)

        ' Each flag is true only when preference equals its own option; any other value leaves all
        ' three false, and every key below maps to False.
        Dim tpPosition As Boolean = preference = DTO.Table.BulkImportProjectFacilitiesSettings.ConnectivityImportOption.By_Position
        Dim tpPercentage As Boolean = preference = DTO.Table.BulkImportProjectFacilitiesSettings.ConnectivityImportOption.Flat_Single_Row
        Dim tpNearEnd As Boolean = preference = DTO.Table.BulkImportProjectFacilitiesSettings.ConnectivityImportOption.Cross_From_Cross_To

        ' Both ordering integers apply only to the by-position layout.
        result(Fields.Terminal_Position.ToString) = tpPosition
        result(Fields.Path_Position.ToString) = tpPosition

        ' Four members resolve to the single-path overload; the by-position block's path usage
        ' member is not passed and gets no key.
        AddVisibilityPreference(result, tpPosition, Fields.Cross_By_Position_Building, Fields.Cross_By_Position_Terminal, Fields.Cross_By_Position_Connection_Group, Fields.Cross_By_Position_Path)
        ' The From and To blocks share tpNearEnd, so Cross_From_Cross_To shows or hides both 7-key
        ' blocks together (14 keys).
        AddVisibilityPreference(result, tpNearEnd, Fields.Cross_From_Building, Fields.Cross_From_Terminal, Fields.Cross_From_Connection_Group, Fields.Cross_From_Path_1, Fields.Cross_From_Path_2, Fields.Cross_From_Path_3, Fields.Cross_From_Path_4)
        AddVisibilityPreference(result, tpNearEnd, Fields.Cross_To_Building, Fields.Cross_To_Terminal, Fields.Cross_To_Connection_Group, Fields.Cross_To_Path_1, Fields.Cross_To_Path_2, Fields.Cross_To_Path_3, Fields.Cross_To_Path_4)
        ' tpPercentage holds the Flat_Single_Row flag. All ten numbered blocks share it, so they
        ' show or hide together (10 × 7 = 70 keys).
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_1, Fields.Cross_Terminal_1, Fields.Cross_Connection_Group_1, Fields.Cross_Group_1_Path_1, Fields.Cross_Group_1_Path_2, Fields.Cross_Group_1_Path_3, Fields.Cross_Group_1_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_2, Fields.Cross_Terminal_2, Fields.Cross_Connection_Group_2, Fields.Cross_Group_2_Path_1, Fields.Cross_Group_2_Path_2, Fields.Cross_Group_2_Path_3, Fields.Cross_Group_2_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_3, Fields.Cross_Terminal_3, Fields.Cross_Connection_Group_3, Fields.Cross_Group_3_Path_1, Fields.Cross_Group_3_Path_2, Fields.Cross_Group_3_Path_3, Fields.Cross_Group_3_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_4, Fields.Cross_Terminal_4, Fields.Cross_Connection_Group_4, Fields.Cross_Group_4_Path_1, Fields.Cross_Group_4_Path_2, Fields.Cross_Group_4_Path_3, Fields.Cross_Group_4_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_5, Fields.Cross_Terminal_5, Fields.Cross_Connection_Group_5, Fields.Cross_Group_5_Path_1, Fields.Cross_Group_5_Path_2, Fields.Cross_Group_5_Path_3, Fields.Cross_Group_5_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_6, Fields.Cross_Terminal_6, Fields.Cross_Connection_Group_6, Fields.Cross_Group_6_Path_1, Fields.Cross_Group_6_Path_2, Fields.Cross_Group_6_Path_3, Fields.Cross_Group_6_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_7, Fields.Cross_Terminal_7, Fields.Cross_Connection_Group_7, Fields.Cross_Group_7_Path_1, Fields.Cross_Group_7_Path_2, Fields.Cross_Group_7_Path_3, Fields.Cross_Group_7_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_8, Fields.Cross_Terminal_8, Fields.Cross_Connection_Group_8, Fields.Cross_Group_8_Path_1, Fields.Cross_Group_8_Path_2, Fields.Cross_Group_8_Path_3, Fields.Cross_Group_8_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_9, Fields.Cross_Terminal_9, Fields.Cross_Connection_Group_9, Fields.Cross_Group_9_Path_1, Fields.Cross_Group_9_Path_2, Fields.Cross_Group_9_Path_3, Fields.Cross_Group_9_Path_4)
        AddVisibilityPreference(result, tpPercentage, Fields.Cross_Building_10, Fields.Cross_Terminal_10, Fields.Cross_Connection_Group_10, Fields.Cross_Group_10_Path_1, Fields.Cross_Group_10_Path_2, Fields.Cross_Group_10_Path_3, Fields.Cross_Group_10_Path_4)

        Return result
    End Function

    ''' <summary>
    ''' Writes the same flag for four columns. Assigning through the indexer adds a missing key or
    ''' overwrites an existing one, so a repeated key never throws.
    ''' </summary>
    Private Sub AddVisibilityPreference(ByVal dictVisible As Dictionary(Of String, Boolean), ByVal isVisible As Boolean, ByVal building As BulkImportBase_CrossConnect.Fields, ByVal terminal As BulkImportBase_CrossConnect.Fields, ByVal cable As BulkImportBase_CrossConnect.Fields, ByVal pair1 As BulkImportBase_CrossConnect.Fields)
        dictVisible(building.ToString) = isVisible
        dictVisible(terminal.ToString) = isVisible
        dictVisible(cable.ToString) = isVisible
        dictVisible(pair1.ToString) = isVisible
    End Sub

    ''' <summary>
    ''' Extends the four-column version with paths 2 to 4, giving the seven keys of one block.
    ''' </summary>
    Private Sub AddVisibilityPreference(ByVal dictVisible As Dictionary(Of String, Boolean), ByVal isVisible As Boolean, ByVal building As BulkImportBase_CrossConnect.Fields, ByVal terminal As BulkImportBase_CrossConnect.Fields, ByVal cable As BulkImportBase_CrossConnect.Fields, ByVal pair1 As BulkImportBase_CrossConnect.Fields, ByVal pair2 As BulkImportBase_CrossConnect.Fields, ByVal pair3 As BulkImportBase_CrossConnect.Fields, ByVal pair4 As BulkImportBase_CrossConnect.Fields)
        AddVisibilityPreference(dictVisible, isVisible, building, terminal, cable, pair1)
        dictVisible(pair2.ToString) = isVisible
        dictVisible(pair3.ToString) = isVisible
        dictVisible(pair4.ToString) = isVisible
    End Sub

End Class
End Namespace
