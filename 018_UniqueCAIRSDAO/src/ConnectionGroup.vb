Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Display.Interfaces
Imports ConnectionGroupDO = Unique.CAIRS.Common.Actions.ConnectionGroup
Public Class ConnectionGroup
  Inherits DAOBase

#Region " New "
  Public Sub New()
    MyBase.New(Settings())
  End Sub
#End Region

#Region " Settings "
  Private Shared Function Settings() As DAOBaseHelper
    Dim helper As New DAOBaseHelper(New ConnectionGroupDO, "Connection")
    helper.PrimarySortField = Schema.ConnectionGroup.Fields.Connection_Name.ToString()
    helper.SourceSchema = New Schema.ConnectionGroup
    helper.Displays.InsertUpdate = "ConnectionGroup.InsertUpdate"
    helper.Displays.List = "ConnectionGroup.List"
    Return helper
  End Function
#End Region

#Region "CustomActions"
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
    ' Unknown action keys fall through to the base class.
    Select Case p_modelState.ActionKey
      Case "ConnectionGroup.LIST.ByBuildingService" : Do_ListByBuildingService(p_modelState)
      Case "ConnectionGroup.DELETE.MergeConnectionsBySite" : DoMergeConnectionsBySite(p_modelState)
      Case "ConnectionGroup.LIST.ByName" : ListConnectionsBasic(p_modelState)
      Case "ConnectionGroup.LIST.HasCrossImportDetail" : Do_HasCrossImportDetail(p_modelState)
      Case "ConnectionGroup.LIST.ConnectionGroupFillPercentage" : DoListConnectionGroupFillPercentage(p_modelState)
      Case Else : MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  Private Sub DoListConnectionGroupFillPercentage(ByVal p_modelState As Utilities.ModelState)
    DoList(p_modelState, New Display.Keys.ConnectionGroupFillPercentageList.DisplayList(), True)
  End Sub

  Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
    ' Deletes the CrossImportDetail rows passed under "CrossImportDetailTable", which is the key
    ' Do_HasCrossImportDetail fills. This happens before MyBase.DoDelete removes the group. When
    ' the key is absent or Nothing, only the base delete runs.
    If (p_ModelState.HashTable.ContainsKey("CrossImportDetailTable")) AndAlso (Not p_ModelState.HashTable("CrossImportDetailTable") Is Nothing) Then
      Dim dt As Data.DataTable = CType(p_ModelState.HashTable("CrossImportDetailTable"), Data.DataTable)

      'If there's something to delete then perform the work
      If dt.Rows.Count > 0 Then
        Dim item As New Schema.CrossImportDetail
        Using dataHelper As New DAOHelper(Nothing, Nothing, Nothing)
          Dim sql As New DAOHelper.DAOCommandBuilder(dataHelper)
          sql.AddRawSQLText(String.Format("delete from {0} where ", item.TableName))
          sql.AddSQLExpression(item.Fn(Schema.CrossImportDetail.Fields.GUID, False), "=", Guid.Empty, Data.DbType.Guid)

          Using cmd As Data.Common.DbCommand = sql.BuildDbCommand(True)

            For Each dr As Data.DataRow In dt.Rows
              ' The command is built once with Guid.Empty as a placeholder. Only the WHERE GUID
              ' parameter changes for each row.
              cmd.Parameters(0).Value = dr("GUID")
              dataHelper.DB.ExecuteNonQuery(cmd)
            Next

          End Using
        End Using
      End If
    End If

    MyBase.DoDelete(p_ModelState)
  End Sub

  Private Sub Do_HasCrossImportDetail(ByVal modState As Utilities.ModelState)
    Dim connectionGroupGUID As Guid = modState.HashTable("GUID")
    Dim groupSchema As New Schema.ConnectionGroup
    Dim pathSchema As New Schema.ConnectionPath
    Dim importDetail As New Schema.CrossImportDetail
    Dim dt As Data.DataTable

    Using dataHelper As New DAOHelper(Nothing, Nothing, Nothing)
      Dim sql As New DAOHelper.DAOCommandBuilder(dataHelper)

      ' Joins group to paths by ConnectionGUID, then paths to import details by PathGuid, and
      ' returns only the import detail columns. The result is empty when none of the group's
      ' paths has a detail.
      sql.AddRawSQLText(String.Format("select {0}.* from {1} inner join {2} on {3} = {4} inner join {0} on {5} = {6}", _
                                          importDetail.TableName, _
                                           groupSchema.TableName, _
                                           pathSchema.TableName, _
                                           groupSchema.Fn(Schema.ConnectionGroup.Fields.GUID, True), _
                                           pathSchema.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID, True), _
                                           pathSchema.Fn(Schema.ConnectionPath.Fields.GUID, True), _
                                           importDetail.Fn(Schema.CrossImportDetail.Fields.PathGuid, True)))
      sql.AddWhereClause()
      sql.AddSQLExpression(groupSchema.Fn(Schema.ConnectionGroup.Fields.GUID, True), "=", connectionGroupGUID, Data.DbType.Guid)
      Using cmd As Data.Common.DbCommand = sql.BuildDbCommand(True)
        dt = dataHelper.FillDataTable(cmd, importDetail.TableName, False, False)
      End Using
    End Using
    ' Leaves any earlier "CrossImportDetailTable" entry in place when no table comes back.
    If Not dt Is Nothing Then modState.HashTable("CrossImportDetailTable") = dt

  End Sub

  Private Sub ListConnectionsBasic(ByVal p_modelState As Utilities.ModelState)
    ' Uses the InsertUpdate display, ordered by the connection name.
    DoList(p_modelState, "ConnectionGroup.InsertUpdate", Nothing, " ORDER BY " & Schema.ConnectionGroup.Fields.Connection_Name.ToString)
  End Sub

  Private Sub Do_ListByBuildingService(ByVal p_modelState As Utilities.ModelState)
    Dim sb As New System.Text.StringBuilder
    sb.Append(" ORDER BY ")
    sb.Append(Schema.View.BuildingCableService.Fields.Building_Name.ToString)
    sb.Append(",")
    sb.Append(Schema.View.BuildingCableService.Fields.Connection_Name.ToString)

    Dim columnstoDisplay As String = Schema.View.BuildingCableService.Fields.ConnectionGUID.ToString

    DoList(p_modelState, "ConnectionGroup.List.ByBuildingService", columnstoDisplay, sb.ToString)
  End Sub

  ''' <summary>
  ''' Merges the group in "RelatedGUID" into the group in "GUID". On a conflict it throws, with
  ''' the report under "DataSet". On success it moves paths and sites, deletes the merged group
  ''' and puts a summary under "Notification_Message".
  ''' </summary>
  Private Sub DoMergeConnectionsBySite(ByVal p_modelState As Utilities.ModelState)
    Dim connectionGroupGUID As Guid = p_modelState.HashTable("GUID")
    Dim connectionGroupGUIDToMerge As Guid = DirectCast(p_modelState.HashTable("RelatedGUID"), Guid)

    ' 1.	Check for suppliance of each object; if any one is missing, throw an exception and stop.

    Dim groupSchema As New Schema.ConnectionGroup

    'Get the table of connections to merge from
    Dim mergeSearch As New Search.Group(Search.SearchOperator.[AND])
    mergeSearch.AddItemToSearch(New Search.Item(groupSchema.Fn(Schema.ConnectionGroup.Fields.GUID, False), "=", connectionGroupGUIDToMerge, Data.DbType.Guid, "", Search.SimpleSqlFunctionType.None))
    Dim connectionsToMerge As Data.DataTable = DoSelectWithoutDisplay(groupSchema.TableName, mergeSearch, False, Nothing, 0, "*", Nothing, False, False)

    ' Nothing is merged when the other group is not found.
    If Not ADOMod.IsDataTableWithRows(connectionsToMerge) Then Throw New UniqueException("The connection to merge with this connection was not found.  Nothing to merge.")

    'Get the table of connection paths to merge from
    Dim connPath As New Schema.ConnectionPath
    Dim criteria As New Search.Item(connPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID, False), "=", connectionGroupGUID, Data.DbType.Guid, "", Search.SimpleSqlFunctionType.None)
    ' Source and merge paths are both sorted by PathCount. Rows are then paired by index, so row
    ' i of one group is compared with and mapped to row i of the other. Changing either sort
    ' breaks that pairing.
    Dim sortOrder As String = " ORDER BY " & connPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False)
    Dim connectionPaths As Data.DataTable = MyBase.DoSelectWithoutDisplay(connPath.TableName, criteria, False, sortOrder, 0, "*", Nothing, False)

    ' 2.	Verify mergeability; if there are mismatches, generate an error schema (MergeMismatchError) that the presentation layer will use to generate an error report and then throw an UniqueException stating that they should review the error report.
    'Verify the total number of paths is the same for all connections being merged agains.
    Dim elements As New Hashtable

    'Used to merge connection groups
    Dim PathCountPathName As String = connPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False)
    Dim PathCountIDName As String = connPath.Fn(Schema.ConnectionPath.Fields.GUID, False)
    ' The ordinal is read from connectionPaths but is also used on connPathsToMerge rows. Both
    ' tables come from the same "*" select on the ConnectionPath table, so the column order
    ' matches.
    Dim PathCountIDOrdinal As Integer = connectionPaths.Columns(PathCountIDName).Ordinal

    Dim SourcePathList As New List(Of Guid)

    Dim dataHelper As New DAOHelper(Nothing, Nothing, Nothing)
    ' Built once and reused for every path GUID checked below. It tests whether
    ' CrossPath.ConnectionPathGUID references the path.
    Dim recordInUseCmd As Data.Common.DbCommand = RecordInUseCommand(dataHelper, "CrossPath", Schema.CrossPath.Fields.ConnectionPathGUID.ToString)

    'Get a data table for conflicts
    Dim mismatchSchema As New Schema.MergeMismatchError
    Dim mismatchTable As Data.DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(mismatchSchema, False, False)
    For Each r As Data.DataRow In connectionsToMerge.Rows
      Dim groupGUIDToMerge As Guid = r(groupSchema.Fn(Schema.ConnectionGroup.Fields.GUID, False))

      ' Reuses the same criteria and sortOrder, now pointing at the merging group, so its paths
      ' come back in the same PathCount order as the source paths.
      criteria.ParameterValue = groupGUIDToMerge
      Dim connPathsToMerge As Data.DataTable = MyBase.DoSelectWithoutDisplay(connPath.TableName, criteria, False, sortOrder, 0, "*", Nothing, False)
      ' Hashtable.Add throws if the same group GUID is added twice. Each group's paths are kept
      ' here for the update phase.
      elements.Add(groupGUIDToMerge, connPathsToMerge)

      ' The row counts must be equal before pairing by index. Otherwise connectionPaths.Rows(i)
      ' would run past its end.
      If Not connPathsToMerge.Rows.Count = connectionPaths.Rows.Count Then
        'There's a count mismatch in one of the connections to merge.
        Throw New UniqueException("Unable to merge connections.  The total path count does not match for all connections.  " &
                                  "Please change the path counts for all connects so the path count matches.")
      End If

      Dim alData As New Common.Helpers.Facilities.AssignmentListData
      Dim cp As New ConnectionPath

      'If both the existing and merging connection paths in use, verify paths have the same termid and/or cisco port
      'If one is not configured use the one configured
      'If neither one is configured, check the next one
      For i = 0 To connPathsToMerge.Rows.Count - 1
        Dim sourceRowTable As Data.DataRow = connectionPaths.Rows(i)
        Dim targetRowTable As Data.DataRow = connPathsToMerge.Rows(i)
        'Source Path Count Column
        Dim pathCountTable As Integer = sourceRowTable(PathCountPathName)
        Dim pathCountTableMerge As Integer = targetRowTable(PathCountPathName)
        'Compare the path ranges
        If Not pathCountTable = pathCountTableMerge Then
          Throw New UniqueException("Unable to merge connections.  There are different path ranges in the other connections to merge.  Please adjust the path ranges of all connections to match to make a merge possible.")
        End If
        Dim recordIDMergeInUse As Boolean = False
        'Verify the Segment or the Asm5300 or Cisco ID are identical
        Dim sourceGUID As Guid = DirectCast(sourceRowTable("GUID"), Guid)
        Dim ConnectionPathInUseCriteriaSegment As Data.DataTable = Nothing
        ' A path counts as in use only if CrossPath.TargetPath references it and it also has
        ' assignment list rows. Only such paths enter SourcePathList, which holds in-use paths
        ' from both sides.
        recordIDMergeInUse = RecordInUse(dataHelper, recordInUseCmd, sourceGUID)
        If recordIDMergeInUse Then
          ConnectionPathInUseCriteriaSegment = cp.DoSelectPathAssignmentListData(sourceGUID, False)
          'Insert the matchings for the verification
          recordIDMergeInUse = ADOMod.IsDataTableWithRows(ConnectionPathInUseCriteriaSegment)
          If recordIDMergeInUse Then
            SourcePathList.Add(sourceGUID)
          End If
        End If

        'Verify the Segment or the Asm5300 or Cisco Percentage ID are identical
        Dim targetGUID As Guid = DirectCast(targetRowTable("GUID"), Guid)
        Dim targetInsertAnyValue As Boolean = False
        Dim targetFillCriteria As Data.DataTable = Nothing
        targetInsertAnyValue = RecordInUse(dataHelper, recordInUseCmd, targetGUID)
        If targetInsertAnyValue Then
          targetFillCriteria = cp.DoSelectPathAssignmentListData(targetGUID, False)
          'Insert the matchings for the verification
          targetInsertAnyValue = ADOMod.IsDataTableWithRows(targetFillCriteria)
          If targetInsertAnyValue Then
            SourcePathList.Add(targetGUID)
          End If
        End If

        ' Every pair where both paths are in use adds report rows, and any such row stops the
        ' merge at the check below. One row is written per index up to the larger assignment
        ' count. For example, 3 source assignments against 1 merge assignment give 3 rows, and
        ' only the first has the Merge columns filled.
        If recordIDMergeInUse AndAlso targetInsertAnyValue Then
          For z = 0 To System.Math.Max(ConnectionPathInUseCriteriaSegment.Rows.Count, targetFillCriteria.Rows.Count) - 1
            'One connection is pulling more tha other, need to loop differently
            Dim po As Data.DataRow = mismatchTable.NewRow
            po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Path_Number)) = sourceRowTable(PathCountPathName)

            If ConnectionPathInUseCriteriaSegment.Rows.Count > z Then
              alData.CurrentRow = ConnectionPathInUseCriteriaSegment.Rows(z)
              ' Only the first non-empty service is recorded, checked in the order Set, Segment,
              ' Cisco, AS5300. If none is set, the row carries only the PathCount.
              If alData.SetGUID <> Guid.Empty Then
                'We have a set
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Source_Item_Name)) = alData.DirectoryNumber
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.SourceGuid)) = alData.SetGUID
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Source_Type)) = Schema.View.AssignmentList.AssignmentTypeAsString(Schema.View.AssignmentList.AssignmentType.Set_Device)
              ElseIf alData.SegmentGUID <> Guid.Empty Then
                'We have a Circuit
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Source_Item_Name)) = alData.CircuitName
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.SourceGuid)) = alData.SegmentGUID
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Source_Type)) = Schema.View.AssignmentList.AssignmentTypeAsString(Schema.View.AssignmentList.AssignmentType.Circuit)
              ElseIf alData.CiscoGUID <> Guid.Empty Then
                'We have a Cisco
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Source_Item_Name)) = alData.DirectoryNumber
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.SourceGuid)) = alData.CiscoGUID
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Source_Type)) = Schema.View.AssignmentList.AssignmentTypeAsString(Schema.View.AssignmentList.AssignmentType.Cisco_Device)
              ElseIf alData.AS5300GUID <> Guid.Empty Then
                'We have an AS5300
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Source_Item_Name)) = alData.DirectoryNumber
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.SourceGuid)) = alData.AS5300GUID
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Source_Type)) = Schema.View.AssignmentList.AssignmentTypeAsString(Schema.View.AssignmentList.AssignmentType.AS5300_Device)
              End If
            End If

            If targetFillCriteria.Rows.Count > z Then
              alData.CurrentRow = targetFillCriteria.Rows(z)
              If alData.SetGUID <> Guid.Empty Then
                'We have a set
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Other_Item_Name)) = alData.DirectoryNumber
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.OtherGuid)) = alData.SetGUID
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Other_Type)) = Schema.View.AssignmentList.AssignmentTypeAsString(Schema.View.AssignmentList.AssignmentType.Set_Device)
              ElseIf alData.SegmentGUID <> Guid.Empty Then
                'We have a Circuit
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Other_Item_Name)) = alData.CircuitName
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.OtherGuid)) = alData.SegmentGUID
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Other_Type)) = Schema.View.AssignmentList.AssignmentTypeAsString(Schema.View.AssignmentList.AssignmentType.Circuit)
              ElseIf alData.CiscoGUID <> Guid.Empty Then
                'We have a Cisco
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Other_Item_Name)) = alData.DirectoryNumber
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.OtherGuid)) = alData.CiscoGUID
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Other_Type)) = Schema.View.AssignmentList.AssignmentTypeAsString(Schema.View.AssignmentList.AssignmentType.Cisco_Device)
              ElseIf alData.AS5300GUID <> Guid.Empty Then
                'We have an AS5300
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Other_Item_Name)) = alData.DirectoryNumber
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.OtherGuid)) = alData.AS5300GUID
                po(mismatchSchema.Fn(Schema.MergeMismatchError.Fields.Other_Type)) = Schema.View.AssignmentList.AssignmentTypeAsString(Schema.View.AssignmentList.AssignmentType.AS5300_Device)
              End If
            End If

            mismatchTable.Rows.Add(po)
          Next
        End If
      Next
    Next

    ' Up to here the merge has only read data, so throwing leaves the database unchanged. The
    ' mismatch rows go to the caller under "DataSet" for the error report.
    If mismatchTable.Rows.Count > 0 Then
      'Create a data set
      Dim ds As New Data.DataSet
      ds.Tables.Add(mismatchTable)
      p_modelState.HashTable("DataSet") = ds
      Throw New UniqueException(mismatchTable.Rows.Count & " errors occurred while verifying that there are no merge conflicts with other connections.")
    End If

    Dim updateCrossPathCommand As Data.Common.DbCommand
    Dim command As New DAOHelper.DAOCommandBuilder(dataHelper)
    command.AddRawSQLText("UPDATE ")
    command.AddRawSQLText("CrossPath")
    command.AddRawSQLText(" SET ")
    command.AddRawSQLText(Schema.CrossPath.Fields.ConnectionPathGUID.ToString)
    command.AddRawSQLText("=")
    ' AddSQLParameter comes before AddSQLExpression, so Parameters(0) is the new value in SET
    ' and Parameters(1) is the path matched in WHERE. The same order holds for all three update
    ' commands, and the assignments below rely on it.
    command.AddSQLParameter("SourcePath", Guid.Empty, Data.DbType.Guid)
    command.AddRawSQLText(" WHERE ")
    command.AddSQLExpression(Schema.CrossPath.Fields.ConnectionPathGUID.ToString, "=", Guid.Empty, Data.DbType.Guid)
    updateCrossPathCommand = command.BuildDbCommand(True)

    Dim updateConnMultipleCommand As Data.Common.DbCommand
    command = New DAOHelper.DAOCommandBuilder(dataHelper)
    command.AddRawSQLText("UPDATE ")
    command.AddRawSQLText("ConnectionMultiple")
    command.AddRawSQLText(" SET ")
    command.AddRawSQLText(Schema.ConnectionMultiple.Fields.ConnectionPathGUID.ToString)
    command.AddRawSQLText("=")
    command.AddSQLParameter("SourcePath", Guid.Empty, Data.DbType.Guid)
    command.AddRawSQLText(" WHERE ")
    command.AddSQLExpression(Schema.ConnectionMultiple.Fields.ConnectionPathGUID.ToString, "=", Guid.Empty, Data.DbType.Guid)
    updateConnMultipleCommand = command.BuildDbCommand(True)

    Dim updateTermConnCommand As Data.Common.DbCommand
    command = New DAOHelper.DAOCommandBuilder(dataHelper)
    command.AddRawSQLText("UPDATE ")
    command.AddRawSQLText("TerminalConnection")
    command.AddRawSQLText(" SET ")
    command.AddRawSQLText(Schema.TerminalConnection.Fields.PathGUID.ToString)
    command.AddRawSQLText("=")
    command.AddSQLParameter("SourcePath", Guid.Empty, Data.DbType.Guid)
    command.AddRawSQLText(" WHERE ")
    command.AddSQLExpression(Schema.TerminalConnection.Fields.PathGUID.ToString, "=", Guid.Empty, Data.DbType.Guid)
    updateTermConnCommand = command.BuildDbCommand(True)

    Dim totalMultiplesRecordsToDelete As Integer = 0
    Dim totalPathsMovedToThisConn As Integer = 0
    Dim totalPathsExistsOnlyOnSourceConn As Integer = 0                     'These paths were not moved
    Dim totalPathsWhereBothPathsWereBlank As Integer = 0
    'Now that all verifications are completed, process actual merge from the specified group GUID and its associated group GUID
    Dim ExecuteUpdateFromOrigin As Boolean = True
    For Each en As DictionaryEntry In elements
      Dim ConnectionMergeGroupGUID As Guid = en.Key
      Dim connPathsToMerge As Data.DataTable = en.Value

      'Update the source path guid of both tables from the paths creating the conflict link to the connection group identifier
      updateTermConnCommand.Parameters(0).Value = connectionGroupGUID
      updateTermConnCommand.Parameters(1).Value = ConnectionMergeGroupGUID
      dataHelper.DB.ExecuteNonQuery(updateTermConnCommand)

      'Create the reference ConnectionGroupSiteAssoc and Orin Merge
      'If the incoming merge has multiple records, copy them to origin
      Dim cgsa As New Schema.ConnectionGroupSiteAssoc
      Dim seekItem As New Search.Item(cgsa.Fn(Schema.ConnectionGroupSiteAssoc.Fields.ConnectionGroupGUID, False), "=", ConnectionMergeGroupGUID, Data.DbType.Guid, "", Search.SimpleSqlFunctionType.None)
      Dim connGroupOriginDT As Data.DataTable = MyBase.DoSelectWithoutDisplay(cgsa.TableName, seekItem, True, Nothing, 0, "*", Nothing, False)

      'Get the site from the connection group merge
      'Select the GUID of the connection group
      Dim connGroupMergeSiteGUID As Guid = ExecuteScalarByRecord(dataHelper, groupSchema.TableName, groupSchema.Fn(Schema.ConnectionGroup.Fields.SiteGUID, False), ConnectionMergeGroupGUID, "GUID", False)


      seekItem.ParameterValue = connectionGroupGUID
      ' Reuses seekItem, now for the receiving group, to get the sites it already has.
      Dim mergeGroupConnCellSiteGUIDDT As Data.DataTable = MyBase.DoSelectWithoutDisplay(cgsa.TableName, seekItem, True, Nothing, 0, "*", Nothing, False)

      'Create a list of the existing merge group connection sites
      Dim mergeGroupConnCellSite As New List(Of Guid)
      'Fill the destination connection and destination site pair as a flag
      If ADOMod.IsDataTableWithRows(mergeGroupConnCellSiteGUIDDT) Then
        For Each rDR As Data.DataRow In mergeGroupConnCellSiteGUIDDT.Rows
          mergeGroupConnCellSite.Add(rDR(cgsa.Fn(Schema.ConnectionGroupSiteAssoc.Fields.SiteGUID, False)))
        Next
      End If

      Dim GroupGUIN As Guid
      'Now copy the incoming merge connection sites, if not already by copied by a previous run
      'Replace the incoming ConnectionName GUID to the new one
      For Each ssdr As Data.DataRow In connGroupOriginDT.Rows
        'Check if existing pair exists, if so, delete
        GroupGUIN = ssdr(cgsa.Fn(Schema.ConnectionGroupSiteAssoc.Fields.SiteGUID, False))
        'If the incoming merge pair is already copied to the receiving connection then just delete the row
        If mergeGroupConnCellSite.Contains(GroupGUIN) Then
          ssdr.Delete()
        Else
          ssdr(cgsa.Fn(Schema.ConnectionGroupSiteAssoc.Fields.ConnectionGroupGUID, False)) = connectionGroupGUID
          mergeGroupConnCellSite.Add(GroupGUIN)
        End If
      Next
      'Always try to make the origin member of the site, when creating it if none is found, if found already previous step ensured this happens
      If Not mergeGroupConnCellSite.Contains(connGroupMergeSiteGUID) Then
        Dim ir As Data.DataRow = connGroupOriginDT.NewRow
        ir(cgsa.Fn(Schema.ConnectionGroupSiteAssoc.Fields.ConnectionGroupGUID, False)) = connectionGroupGUID
        ir(cgsa.Fn(Schema.ConnectionGroupSiteAssoc.Fields.SiteGUID, False)) = connGroupMergeSiteGUID
        connGroupOriginDT.Rows.Add(ir)
      End If

      ' Save the merge connection sites table
      Dim changesConnSites As Data.DataTable = connGroupOriginDT.GetChanges()
      ' GetChanges returns Nothing when nothing was edited, and the IsDataTableWithRows check
      ' covers that case.
      If ADOMod.IsDataTableWithRows(changesConnSites) Then
        MyBase.DoUpdateWithoutDisplay(connGroupOriginDT, Nothing)
      End If

      'Update the Multiples Connection GUID path
      'NOTE:  This sequence MUST be performed after the connection group site is created because Mulitple connections depends
      'on the connecitongroupsiteassoc to be run first

      For idx = 0 To connectionPaths.Rows.Count - 1
        Dim connPathDRow As Data.DataRow = connectionPaths.Rows(idx)
        Dim connPathMergeDRow As Data.DataRow = connPathsToMerge.Rows(idx)
        Dim SourcePathGUID As Guid = connPathDRow(PathCountIDOrdinal)
        Dim MergePathGUID As Guid = connPathMergeDRow(PathCountIDOrdinal)

        'Check edge case situations
        Dim BothValuesInUse As Boolean = SourcePathList.Contains(SourcePathGUID)
        Dim MergeValueInUse As Boolean = SourcePathList.Contains(MergePathGUID)

        'If both values are in use, count the record to delete
        If BothValuesInUse AndAlso MergeValueInUse Then
          totalMultiplesRecordsToDelete += 1
        Else
          'If the source value is not in the source path use list then replace it
          If MergeValueInUse Then
            ' Repoints CrossPath rows from the merge path to the paired source path. This runs
            ' only when the merge path is in use.
            updateCrossPathCommand.Parameters(0).Value = SourcePathGUID
            updateCrossPathCommand.Parameters(1).Value = MergePathGUID
            dataHelper.DB.ExecuteNonQuery(updateCrossPathCommand)
            totalPathsMovedToThisConn += 1
          Else
            'This requires verification, both values are not in use on both paths, only in one or the other, in which case, a blank is inserted.
            If ExecuteUpdateFromOrigin Then
              If BothValuesInUse Then
                totalPathsExistsOnlyOnSourceConn += 1
              Else
                totalPathsWhereBothPathsWereBlank += 1
              End If
            End If
          End If
        End If

        'Update the multiples connection path
        updateConnMultipleCommand.Parameters(0).Value = SourcePathGUID
        updateConnMultipleCommand.Parameters(1).Value = MergePathGUID
        dataHelper.DB.ExecuteNonQuery(updateConnMultipleCommand)

      Next

      'Delete the origin connection from the connection group origin
      Dim SeekMergeItem As New Search.Item(groupSchema.Fn(Schema.ConnectionGroup.Fields.GUID, False), "=", ConnectionMergeGroupGUID, Data.DbType.Guid, "", Search.SimpleSqlFunctionType.None)
      Dim mergeDT As Data.DataTable = MyBase.DoSelectWithoutDisplay(groupSchema.TableName, SeekMergeItem, True, Nothing, 0, "*", Nothing, False)
      ' The merge group row was found at the start, so Rows(0) is expected to exist. Deleting it
      ' is the last step for each group.
      mergeDT.Rows(0).Delete()
      MyBase.DoUpdateWithoutDisplay(mergeDT, Nothing)

      ' The source paths are the same for every merged group. The source-only and blank counts
      ' are therefore taken only on the first pass so they are not counted twice.
      ExecuteUpdateFromOrigin = False
    Next

    ' The totals describe this merge only. The first count is reported for manual follow-up and
    ' is not acted on here.
    Dim Notification As String = "Merge results:  " & vbCrLf &
                                    "*  " & totalMultiplesRecordsToDelete.ToString & " records need to be deleted from other connections (this must be done manually)." & vbCrLf &
                                    "*  " & totalPathsMovedToThisConn.ToString & " records were moved from other connections." & vbCrLf &
                                    "*  " & totalPathsExistsOnlyOnSourceConn.ToString & " records only exist on the source connection (only moved terminal connection paths)." & vbCrLf &
                                    "*  " & totalPathsWhereBothPathsWereBlank.ToString & " paths were blank (only moved terminal connection paths)."
    p_modelState.HashTable("Notification_Message") = Notification
  End Sub

#End Region 'CustomActions

End Class
