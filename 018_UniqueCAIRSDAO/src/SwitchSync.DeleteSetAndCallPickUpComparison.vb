' Handles three parts of switch synchronization: saving hunt group sync results with import-log
' rows, deleting a set and every record that hangs off its buttons, and comparing call pickup
' group members and feature key map feature indexes from a switch report against stored data. The
' delete path runs from Do_DeleteSetAndAllRelatedRecs through
' Do_DeleteSetAndAllRelatedRecs_ButtonRelatedRecs and Delete_SetEndDateForRelatedCallAccounts,
' always removing child rows before the rows they reference. In both comparison classes,
' BeforeBeginCompare must run first because it loads the group hashtables that GetCurrentResults
' and InsertValueIntoRow read. Errors in the delete path are rewrapped and rethrown with the
' method name added.
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Common.Schema
Imports System.Data.OracleClient
Imports Unique.CAIRS.Common
Imports System.Collections.Generic
Imports System.Linq
Imports System.Collections.Specialized

Partial Public Class SwitchSync
    Implements IDAOHandler

    ''' <summary>
    ''' Updates each hunt group sync row, then logs only the rows that succeed. Each success adds
    ''' one import-log row, and the sync row is flagged so the flag is saved with the batch. Rows
    ''' that fail are neither logged nor flagged. Both tables are written once, after the loop.
    ''' </summary>
    Private Sub SaveSpeedDialMultipleRecords(ByVal p_modelState As Utilities.ModelState, ByVal dtSwitchSyncDataHuntGroup As DataTable, ByVal switchGUID As Guid)
        Dim sds As New Schema.SwitchSync_EWSD_HuntGroup
        Dim schemaObj As New SwitchSyncImportLog
        Dim dtLog As DataTable = GetBlankSwitchSyncImportLog_DAO() 'dtLog is the datatable object that contains the blank switch sync import log table to populate

        Dim drNewRow1 As DataRow
        Dim strChangeLog As String = ""
        Dim user As DTO.Table.UserLookup.DTOBasic = GetUserDetails(m_UserPrivs.UserGUID)

        ' Every log row written by this method gets this same sync type value.
        Dim SYNC_ACTION_TYPE As Byte = 103
        Dim IsUpdateSuccess As Boolean

        Dim HuntGroupNumber As String
        Dim DN As Integer
        Dim adviceOfSwitchUpdates As String
        Dim statusMsg As String

        ' Resetting here makes m_SuccessCount count only the rows handled in this call.
        m_SuccessCount = 0
        For Each drSyncData As DataRow In dtSwitchSyncDataHuntGroup.Rows

            HuntGroupNumber = drSyncData(sds.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.HuntGroupNumber))
            ' The cell is converted to Integer, so leading zeros are lost in the log, e.g. "0123"
            ' is logged as 123.
            DN = drSyncData(sds.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.Directory_Number))
            adviceOfSwitchUpdates = drSyncData(sds.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.AdviceOfSwitchUpdates))
            statusMsg = drSyncData(sds.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.Status))

            ' The update runs before any logging, so the log never records a row whose update
            ' failed.
            IsUpdateSuccess = Me.Do_HuntGroupUpdateRecord_MultiTablesView(drSyncData)

            If IsUpdateSuccess Then
                m_SuccessCount += 1
                ' Builds text such as "HuntGroupNumber = 7, Directory_Number = 5551234,
                ' AdviceOfSwitchUpdates = Y, Status = OK", using the enum member names as labels.
                strChangeLog = Schema.SwitchSync_EWSD_HuntGroup.Fields.HuntGroupNumber.ToString & " = " & HuntGroupNumber
                strChangeLog &= ", " & Schema.SwitchSync_EWSD_HuntGroup.Fields.Directory_Number.ToString & " = " & CType(DN, String)
                strChangeLog &= ", " & Schema.SwitchSync_EWSD_HuntGroup.Fields.AdviceOfSwitchUpdates.ToString & " = " & adviceOfSwitchUpdates
                strChangeLog &= ", " & Schema.SwitchSync_EWSD_HuntGroup.Fields.Status.ToString & " = " & statusMsg

                drNewRow1 = dtLog.NewRow
                drNewRow1(schemaObj.Fn(Schema.SwitchSyncImportLog.Fields.GUID)) = Guid.NewGuid
                drNewRow1(schemaObj.Fn(Schema.SwitchSyncImportLog.Fields.SwitchGUID)) = switchGUID
                drNewRow1(schemaObj.Fn(Schema.SwitchSyncImportLog.Fields.SyncType)) = SYNC_ACTION_TYPE
                drNewRow1(schemaObj.Fn(Schema.SwitchSyncImportLog.Fields.Date_Time)) = Now
                drNewRow1(schemaObj.Fn(Schema.SwitchSyncImportLog.Fields.User_Name)) = user.UserName
                drNewRow1(schemaObj.Fn(Schema.SwitchSyncImportLog.Fields.DataImported)) = strChangeLog
                dtLog.Rows.Add(drNewRow1)

                ' This flag is set only in memory; it is persisted when
                ' UpdateSwitchSyncDataHuntGroup saves the whole table.
                drSyncData(sds.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.SyncedSuccessfully)) = True
            End If
        Next

        'save
        UpdateSwitchSyncDataHuntGroup(dtSwitchSyncDataHuntGroup)
        ' The log is saved after the sync data, and both saves run even when no row succeeded, in
        ' which case dtLog has no rows.
        SaveSwitchSyncImportLogChanges_DAO(dtLog)
    End Sub

    ''' <summary>
    ''' This function should only have to be called if it has been discovered that the "setMainGUID" has no related "setbutton" records
    ''' but does have some related "directoryline" records.  It is likely that when the CAIRS Switch record is deleted or renamed, the
    ''' related Comment for the Switch is updated.  This, in turn, drops the "setbuttons" and "directorylines" outside of the CAIRS
    ''' application and leaves us with a "setMain" record (and related "SetMainExtInfo" and maybe even the "Device" relationship
    ''' to the switch).
    ''' </summary>
    ''' <param name="switchGUID">The switch from which the related records live.</param>
    ''' <param name="portName">The port name from which to trace our records from.</param>
    ''' <param name="setMainGUID"></param>
    ''' <remarks></remarks>
    Friend Sub Do_DeleteSetAndAllRelatedRecs(ByVal switchGUID As Guid, ByVal portName As String, ByVal setMainGUID As Guid)

        Dim setMainobj As New Schema.SetMain
        Dim setButtonobj As New Schema.SetButton

        Dim dtSetMain As New DataTable
        Dim dtSetButtons As New DataTable
        Dim dtDirLine As New DataTable
        Dim dtDirLineOnSetButton As New DataTable

        Dim drDirLine As DataRow
        Dim SecondarySetButtonGUID As Guid
        Dim drSetButton As DataRow
        Dim SetButtonGUID As Guid

        Dim DirLineGUID As Guid
        Dim DirLinePropsGUID As Guid
        Dim blnIsPrimaryDirLine As Boolean
        Dim SecondaryDirLineGUID As Guid
        Dim SecondaryDirLinePropsGUID As Guid
        Dim NumberPlanListingGUID As Guid
        Dim DirLineSchemaNames As New DTO.Table.DirectoryLine.SchemaName
        Dim portDetailCardType As CAIRS.Common.Schema.PortDetail.CardType
        Dim portDetailCardTypeGroup As Guid

        ' Deletion order matters because later rows are referenced by earlier ones. For each
        ' button, secondary lines and their buttons go first, then the button's own line and its
        ' groups, then line properties, then the button. Assignments and the set main record are
        ' deleted last.
        Try
            portDetailCardType = Nothing
            ' When a port name is given, the setMainGUID argument is replaced by the set found
            ' through the port's card type group. Only the first row is used, and an empty result
            ' makes Rows(0) throw, which the outer handler rewraps.
            If portName <> "" Then
                ' Get the SetMainGUID from the PortGUID 
                Me.GetCardType(switchGUID, portName, portDetailCardType, portDetailCardTypeGroup)
                ' After GetCardType, only portDetailCardTypeGroup is read; it is the key used to
                ' find the set.
                dtSetMain = GetSetMain_PortGUID(portDetailCardTypeGroup)
                setMainGUID = dtSetMain.Rows(0)(setMainobj.Fn(Schema.SetMain.Fields.GUID))
            End If

            ' Get the setbuttons for this setmainGUID
            dtSetButtons = GetSetButton_SetGUID(setMainGUID)

            If dtSetButtons.Rows.Count > 0 Then

                ' For each setButton record, get all of the directoryLines for the expectedDirLines table and Primary DirectoryLine and Listing.
                For Each drSetButton In dtSetButtons.Rows

                    ' Get the setbutton guid
                    SetButtonGUID = drSetButton(Schema.SetButton.Fields.GUID.ToString)

                    ' Only the first directory line returned for a button is examined below; a
                    ' button with no line takes the Else branch.
                    dtDirLine = GetDirectoryLine_SetButtonGUID(SetButtonGUID)

                    If dtDirLine.Rows.Count > 0 Then

                        ' ObjectToGuid turns the cell value into a Guid before it is used as a key
                        ' in the deletes below.
                        DirLineGUID = Utilities.GuidHelper.ObjectToGuid(dtDirLine.Rows(0)(DirLineSchemaNames.FnGUID))
                        DirLinePropsGUID = Utilities.GuidHelper.ObjectToGuid(dtDirLine.Rows(0)(DirLineSchemaNames.FnDirLinePropsGUID))

                        ' check if there is a secondary listing off this directoryline. 
                        If dtDirLine.Rows(0)(DirLineSchemaNames.FnPrimaryDirectoryLineListingGUID) Is DBNull.Value Then
                            ' A null PrimaryDirectoryLineListingGUID marks this line as a primary
                            ' line. Only primary lines can have secondary lines pointing back at
                            ' them.
                            blnIsPrimaryDirLine = True
                        Else
                            blnIsPrimaryDirLine = False
                        End If

                        ' if there are secondary lines off of this directoryline, then we must delete them before we can delete the primary
                        ' listing and the directoryline.
                        If blnIsPrimaryDirLine Then

                            ' Secondary lines are found by their reference to this primary line's
                            ' GUID, and they must be removed before the primary line.
                            dtDirLineOnSetButton = GetDirectoryLine_PrimaryDirectoryLineListing(DirLineGUID)

                            If dtDirLineOnSetButton.Rows.Count > 0 Then

                                ' Get the guids for each secondary directory line and its setbutton.
                                For Each drDirLine In dtDirLineOnSetButton.Rows
                                    SecondaryDirLineGUID = Utilities.GuidHelper.ObjectToGuid(drDirLine(DirLineSchemaNames.FnGUID))
                                    SecondarySetButtonGUID = Utilities.GuidHelper.ObjectToGuid(drDirLine(DirLineSchemaNames.FnSetButtonGUID))
                                    SecondaryDirLinePropsGUID = Utilities.GuidHelper.ObjectToGuid(drDirLine(DirLineSchemaNames.FnDirLinePropsGUID))

                                    ' Each secondary line's groups, features and the line itself
                                    ' are removed before its properties and button. The button is
                                    ' deleted last because the line refers to it.
                                    Do_DeleteSetAndAllRelatedRecs_ButtonRelatedRecs(switchGUID, SecondaryDirLineGUID, SecondarySetButtonGUID)
                                    ' Delete the properties
                                    Try
                                        ' Any exception here is swallowed, so a secondary line
                                        ' without a properties record does not stop the cascade.
                                        DeleteDirectoryLineProperties_GUID(SecondaryDirLinePropsGUID)
                                    Catch uex As Utilities.UniqueException
                                        ' ignore.  There does not exist a directorylineprops guid for this record.
                                    Catch ex As Exception
                                        ' ignore.  There does not exist a directorylineprops guid for this record.
                                    End Try

                                    DeleteSetButton_GUID(SecondarySetButtonGUID)
                                Next
                            End If
                        End If

                        ' The button's own line is deleted only after all lines that referenced it
                        ' are gone.
                        Do_DeleteSetAndAllRelatedRecs_ButtonRelatedRecs(switchGUID, DirLineGUID, SetButtonGUID)
                        ' The listing GUID is still read from dtDirLine, which holds the row in
                        ' memory even though the database row was just deleted.
                        NumberPlanListingGUID = Utilities.GuidHelper.ObjectToGuid(dtDirLine.Rows(0)(DirLineSchemaNames.FnNumberPlanListingGUID))
                        ' This ends billing for the listing's directory number and does nothing
                        ' when the listing GUID is empty.
                        Delete_SetEndDateForRelatedCallAccounts(NumberPlanListingGUID)
                        ' Delete the properties
                        Try
                            ' Properties are deleted after the line that points to them, and a
                            ' failure is ignored as it is for secondary lines.
                            DeleteDirectoryLineProperties_GUID(DirLinePropsGUID)
                        Catch uex As Utilities.UniqueException
                            ' ignore.  There does not exist a directorylineprops guid for this record.
                        Catch ex As Exception
                            ' ignore.  There does not exist a directorylineprops guid for this record.
                        End Try
                    Else
                        ' This is a Non-report Device; there are no DirectoryLine records on Non-report Device
                        ' From DeleteDirectoryLine_GUID:
                        ' NOTE: In almost all cases from within CAIRS, delete the related Call Pick up Member instead. 
                        DeleteCallPickUpGroupMember_SetButtonGUID(SetButtonGUID)
                        ' NOTE: In almost all cases from within CAIRS, delete the related Intercom Member instead. 
                        DeleteIntercomGroupMember_SetButtonGUID(SetButtonGUID)
                        ' Remove any related setButtonFeature Records.
                        DeleteSetButtonFeatures_SetButtonGUID(SetButtonGUID)
                    End If
                    ' Reached from both branches, so every button of the set is deleted once its
                    ' dependents are gone.
                    DeleteSetButton_GUID(SetButtonGUID)
                Next
            End If

            ' Delete the related assignment records.
            DeleteAssignment_setGUID(setMainGUID)

            ' Delete the SetMain record
            DeleteSetMain_GUID(setMainGUID)

        Catch uex As Utilities.UniqueException
            ' The wrapper keeps the original exception type and passes it as the inner exception,
            ' so callers can still catch UniqueException separately.
            Throw New Utilities.UniqueException("Error in Do_DeleteSetAndAllRelatedRecs, throwing error to WinServiceController." & vbCrLf & uex.Message, uex)
        Catch ex As Exception
            Throw New Exception("Error in Do_DeleteSetAndAllRelatedRecs, throwing error to WinServiceController." & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ends billing for the directory number of one number plan listing. An empty GUID returns at
    ''' once with no lookups.
    ''' </summary>
    Private Sub Delete_SetEndDateForRelatedCallAccounts(numberPlanGUID As Guid)
        If numberPlanGUID = System.Guid.Empty Then
            Return
        End If

        ' Both load factories are disposed when the Using block ends, including when a load
        ' throws.
        Using numberPlanListingFactory As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.NumberPlanListing.DTOBasic),
          numberPlanMainFactory As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.NumberPlanMain.DTOBasic)

            Dim numberPlanListing As DTO.Table.NumberPlanListing.DTOBasic = numberPlanListingFactory.ForceLoadDataByGuid(numberPlanGUID)
            ' The main number plan record is reached through the listing's NumberPlanGUID, so the
            ' listing must load first to supply the billing site.
            Dim numberPlanMain As DTO.Table.NumberPlanMain.DTOBasic = numberPlanMainFactory.ForceLoadDataByGuid(numberPlanListing.NumberPlanGUID)

            Unique.Framework.BilledAssignment.Data.BillingEndDateManager.SetBillingEndDateForBilling(numberPlanListing.DirectoryNumber, numberPlanMain.PrimaryBillingSiteGUID)
        End Using
    End Sub

    ''' <summary>
    ''' Delete NOT records on setmain.  This only deletes directorylines, setbuttons, features, etc..
    ''' </summary>
    ''' <param name="switchGUID"></param>
    ''' <param name="directoryLineGUID"></param>
    ''' <param name="setButtonGUID"></param>
    ''' <remarks></remarks>
    Private Sub Do_DeleteSetAndAllRelatedRecs_ButtonRelatedRecs(ByVal switchGUID As Guid, ByVal directoryLineGUID As Guid, ByVal setButtonGUID As Guid)

        ' Removes everything that references one directory line or button, but not the set itself.
        ' The order is: speed-dial group and its members, office hunt group member, switch hunt
        ' group members and group, then call pickup, intercom and feature rows for the button, and
        ' finally the directory line.
        Dim spdialGroupSchemaObj As New Common.Schema.SpeedDialGroup
        Dim dtSpeedDialGroup As New DataTable
        Dim dtOfficeHuntGroupMember As New DataTable
        Dim SpeedDialGroupGUID As Guid
        Dim OfficeHuntGroupMemberGUID As Guid
        Dim switchHuntGroupSchemaObj As New Common.Schema.SwitchHuntGroup
        Dim dtSwitchHuntGroup As DataTable
        Dim directoryHuntGroupGUID As Guid

        Try
            ' Speed-dial groups are matched by switch and directory line, and only the first match
            ' is removed. Its members are deleted before the group.
            dtSpeedDialGroup = GetSpeedDialGroup_SwitchGUID_DirectoryLineGUID(switchGUID, directoryLineGUID)
            If dtSpeedDialGroup.Rows.Count > 0 Then
                SpeedDialGroupGUID = CType(dtSpeedDialGroup.Rows(0)(spdialGroupSchemaObj.Fn(Schema.SpeedDialGroup.Fields.GUID)), Guid)
                ' Delete the members in the SpeedDialGroupMember
                DeleteSpeedDialGroupMember_SpeedDialGroupGUID(SpeedDialGroupGUID)
                ' Delete the members in the SpeedDialGroup
                DeleteSpeedDialGroup_GUID(SpeedDialGroupGUID)
            End If

            ' Only the first office hunt group member row for this line is deleted.
            dtOfficeHuntGroupMember = GetOfficeHuntGroupMemberView_DirectoryLineGUID(directoryLineGUID)
            If dtOfficeHuntGroupMember.Rows.Count > 0 Then
                OfficeHuntGroupMemberGUID = CType(dtOfficeHuntGroupMember.Rows(0)(Schema.View.OfficeHuntGroupMemberView.Fields.GUID.ToString), Guid)
                ' Delete the members from the OfficeHuntGroupMember
                DeleteOfficeHuntGroupMember_GUID(OfficeHuntGroupMemberGUID)
            End If

            ' If this line is the pilot of a switch hunt group, the group's members and the group
            ' are removed. Otherwise, only the memberships of this line in other groups are
            ' removed.
            dtSwitchHuntGroup = GetSwitchHuntGroup_SwitchGUID_DirectoryLineGUID(switchGUID, directoryLineGUID)
            If dtSwitchHuntGroup.Rows.Count > 0 Then
                directoryHuntGroupGUID = CType(dtSwitchHuntGroup.Rows(0)(switchHuntGroupSchemaObj.Fn(Schema.SwitchHuntGroup.Fields.GUID)), Guid)
                ' Delete the members from the SwitchHuntGroupMember
                DeleteSwitchHuntGroupMembers_DirectoryHuntGroupGUID(directoryHuntGroupGUID)
                ' Delete the SwitchHuntGroup record (should possibly BE A SYNC OF THE RECORD IN THE OTHER SWITCH.)
                DeleteSwitchHuntGroup_switchGUID_pilotMemberGUID(switchGUID, directoryLineGUID)
            Else
                ' Delete SwitchHuntGroupMemberRecord that do not have a SwitchHuntGroup record. (should possibly BE A SYNC OF THE RECORD IN THE OTHER SWITCH.)
                DeleteSwitchHuntGroupMembers_DirectoryLineGUID(directoryLineGUID)
            End If

            ' This delete does not relate directly to deleting the directory number assigned record.  It only deletes sundry relayed
            ' call pick up group member records
            DeleteCallPickUpGroupMember_SetButtonGUID(setButtonGUID)
            ' This delete does not relate directly to deleting the directory number assigned record.  It only deletes sundry relayed
            ' intercom member records
            DeleteIntercomGroupMember_SetButtonGUID(setButtonGUID)
            ' Remove any related setButtonFeature Records.
            DeleteSetButtonFeatures_SetButtonGUID(setButtonGUID)
            ' The directory line is deleted last because every earlier delete in this method
            ' refers to it.
            DeleteDirectoryLine_GUID(directoryLineGUID)

        Catch uex As Utilities.UniqueException
            ' The rethrown message names this helper, so a failure here can be told apart from one
            ' in the outer delete, which wraps it again.
            Throw New Utilities.UniqueException("Error in Do_DeleteSetAndAllRelatedRecs_Buttons, throwing error to WinServiceController." & vbCrLf & uex.Message, uex)
        Catch ex As Exception
            Throw New Exception("Error in Do_DeleteSetAndAllRelatedRecs_Buttons, throwing error to WinServiceController." & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Compares call pickup group members from a switch report with stored members.
    ''' BeforeBeginCompare loads CPUGroups, a hashtable from group name to group GUID.
    ''' GetCurrentResults lists the stored members of those groups. InsertValueIntoRow turns report
    ''' group names into group GUIDs, creating missing groups, and turns directory numbers into
    ''' GUIDs for the SetButtonGUID column.
    ''' </summary>
    Public Class ComparisonCallPickUpGroup
        Inherits ComparisonBase

        ''' <summary>
        ''' This stays Nothing until BeforeBeginCompare fills it, and both GetCurrentResults and
        ''' InsertValueIntoRow read it.
        ''' </summary>
        Private m_CallPickUpGroups As Hashtable

        Public Sub New(schemaObj As Utilities.IClsDataDefinition, args As SwitchSyncArgs, msSyncAction As String)
            MyBase.New(schemaObj, args, msSyncAction)
        End Sub

        Protected Overrides Function GetColumnsToIgnore() As StringCollection
            Dim retVal = GetStandardColumnsToIgnore()
            ' The member table's own key column, named from the table name plus "GUID", is left
            ' out of the comparison.
            retVal.AddRange({Schema.CallPickUpGroupMember.TblName & "GUID"})
            Return retVal
        End Function

        Protected Overrides Function GetCurrentResults(switchGuid As Guid) As DataTable
            ' Starts from an empty table with the member schema and merges each group's members
            ' into it. With no groups, it returns the empty table.
            Dim retVal As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.CallPickUpGroupMember, False, False)
            For Each group As DictionaryEntry In CPUGroups
                Dim groupDao As New CallPickUpGroup
                Dim reader As DataTable = groupDao.DoRealListByGroup(group.Value)
                retVal.Merge(reader)
            Next
            Return retVal
        End Function

        Protected Overrides Function GetFilterFields() As FilterFields
            ' These two columns are used as the filter fields for matching report rows to stored
            ' members.
            Return FilterFields.NewFilter({Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString, Schema.CallPickUpGroupMember.Fields.SetButtonGUID.ToString})
        End Function

        Protected Overrides Sub BeforeBeginCompare()
            CPUGroups = CallPickUpGroup.ListCPUGroupBySwitch(SyncArgs.SwitchGuid, BaseDaoHelper)
        End Sub

        ''' <summary>
        ''' Builds a hashtable from directory number to directory line GUID for one switch.
        ''' Hashtable.Add throws if the same directory number is returned twice.
        ''' </summary>
        Private Function ListDirNumBySwitch(ByVal switchGuid As Guid, ByVal helper As DAOHelper) As Hashtable
            Dim cmd As New DAOHelper.DAOCommandBuilder(helper)
            cmd.AddRawSQLText("SELECT " & Schema.DirectoryLine.Fields.GUID.ToString & "," & Schema.NumberPlanListing.Fields.Directory_Number.ToString & " FROM ")
            cmd.AddRawSQLText("DirectoryNumberAssigned WHERE ")
            cmd.AddSQLExpression(Schema.NumberPlanListing.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
            Using reader As IDataReader = helper.DB.ExecuteReader(cmd.BuildDbCommand(True))
                Dim directoryNumbers As New Hashtable
                While reader.Read
                    directoryNumbers.Add(reader(1), reader(0))
                End While
                Return directoryNumbers
            End Using

        End Function

        ''' <summary>
        ''' Handles the two member columns that need lookups and passes every other column to the
        ''' base class. In both branches, the column is added to InternalColumnsToCompare only once.
        ''' A non-null default value from the association is written as is and ends the method
        ''' early.
        ''' </summary>
        Protected Overrides Sub InsertValueIntoRow(reportRow As DataRow, reportResultsRow As DataRow, syncData As SyncComparisonData, internalName As String, externalName As String, association As DataRow, prefetchData As Object)
            If internalName = Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString Then
                If Not syncData.InternalColumnsToCompare.Contains(internalName) Then
                    syncData.InternalColumnsToCompare.Add(internalName)
                End If
                ' If the report has neither the column nor an expression, and the default is null,
                ' groupName stays empty and is looked up or created like any other name.
                Dim groupName As String = ""
                If reportRow.Table.Columns.Contains(externalName) Then
                    groupName = reportRow(externalName).ToString.Trim
                ElseIf ContainsExpression(externalName) Then
                    groupName = GetValueFromExpression(reportRow, externalName)
                Else
                    If association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) IsNot DBNull.Value Then
                        Dim val = association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)
                        reportResultsRow(internalName) = val
                        Return
                    End If
                End If
                ' Get the call pickup group GUID from our hash table
                If CPUGroups.Contains(groupName) Then
                    reportResultsRow(internalName) = CPUGroups(groupName)
                Else
                    ' create new call group
                    Dim newGroupGuid = Guid.NewGuid()
                    Dim table As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.CallPickUpGroup, False, False)
                    Dim newGroup As DataRow = table.NewRow()
                    newGroup("GUID") = newGroupGuid
                    newGroup("SwitchGUID") = SyncArgs.SwitchGuid
                    newGroup(Schema.CallPickUpGroup.Fields.Call_Pickup_Name.ToString) = groupName
                    table.Rows.Add(newGroup)
                    Dim dataSetToInsert As New DataSet
                    dataSetToInsert.Tables.Add(table)

                    Dim insertState As New Utilities.ModelState("CallPickUpGroup.INSERT")
                    insertState.HashTable.Add("DataSet", dataSetToInsert)

                    Dim groupDao As New CallPickUpGroup
                    groupDao.ProcessRequest(insertState, SyncArgs.UserPrivileges)

                    ' update cpuGroups
                    CPUGroups.Add(groupName, newGroupGuid)

                    ' update the report results
                    reportResultsRow(internalName) = CPUGroups(groupName)
                End If
            ElseIf internalName = Schema.CallPickUpGroupMember.Fields.SetButtonGUID.ToString Then
                If Not syncData.InternalColumnsToCompare.Contains(internalName) Then
                    syncData.InternalColumnsToCompare.Add(internalName)
                End If
                Dim directoryNumber As String = ""
                If reportRow.Table.Columns.Contains(externalName) Then
                    directoryNumber = reportRow(externalName).ToString.Trim
                ElseIf ContainsExpression(externalName) Then
                    directoryNumber = GetValueFromExpression(reportRow, externalName)
                Else
                    If association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) IsNot DBNull.Value Then
                        Dim val = association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)
                        reportResultsRow(internalName) = val
                        Return
                    End If
                End If
                ' An empty result means no matching assigned directory number was found. The row
                ' then gets an exception status instead of a GUID, and the column is left unset.
                Dim setButtonGuid As Guid = GetSetButtonGuid(directoryNumber, SyncArgs.SwitchGuid)
                If setButtonGuid = Guid.Empty Then
                    PopulateStatusFieldWithMissingFieldInfo(reportResultsRow, directoryNumber, internalName)
                Else
                    reportResultsRow(internalName) = setButtonGuid
                End If
            Else
                MyBase.InsertValueIntoRow(reportRow, reportResultsRow, syncData, internalName, externalName, association, prefetchData)
            End If
        End Sub

        ''' <summary>
        ''' For the SetButtonGUID column, the message names the Directory_Number field instead,
        ''' because the report supplied a number. The message is appended after a ";" when a status
        ''' already exists, e.g. "X;EXCEPTION: Directory_Number 5551234 is not assigned for this
        ''' site and switch".
        ''' </summary>
        Protected Overrides Sub PopulateStatusFieldWithMissingFieldInfo(row As DataRow, originalValue As Object, columnName As String)
            If columnName = Schema.CallPickUpGroupMember.Fields.SetButtonGUID.ToString Then
                columnName = Schema.NumberPlanListing.Fields.Directory_Number.ToString
                If row("Status") Is DBNull.Value Then
                    row("Status") = String.Format("EXCEPTION: {0} {1} is not assigned for this site and switch", columnName, originalValue)
                Else
                    row("Status") = row("Status").ToString & ";" & String.Format("EXCEPTION: {0} {1} is not assigned for this site and switch", columnName, originalValue)
                End If
            Else
                MyBase.PopulateStatusFieldWithMissingFieldInfo(row, originalValue, columnName)
            End If
        End Sub

        ''' <summary>
        ''' BeforeBeginCompare replaces the whole table. InsertValueIntoRow adds newly created
        ''' groups to it.
        ''' </summary>
        Public Property CPUGroups() As Hashtable
            Get
                Return m_CallPickUpGroups
            End Get
            Set(value As Hashtable)
                m_CallPickUpGroups = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the DirectoryLine GUID from DirectoryNumberAssigned for the given switch and
        ''' number, but only from rows whose SetButtonGUID is null. ExecuteScalar takes the first
        ''' column of the first row, and no row or a null value gives Guid.Empty.
        ''' </summary>
        Private Function GetSetButtonGuid(ByVal number As String, ByVal switchGuid As Guid) As Guid
            Dim cmd As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
            cmd.AddRawSQLText("SELECT " & Schema.DirectoryLine.Fields.GUID.ToString & " FROM DirectoryNumberAssigned WHERE ")
            cmd.AddSQLExpression(Schema.NumberPlanListing.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Schema.NumberPlanListing.Fields.Directory_Number.ToString, "=", number, DbType.String)
            cmd.AddRawSQLText(" AND ")
            cmd.AddRawSQLText(Schema.DirectoryLine.Fields.SetButtonGUID.ToString & " IS NULL")
            Dim value = BaseDaoHelper.DB.ExecuteScalar(cmd.BuildDbCommand(True))
            If value Is DBNull.Value OrElse value Is Nothing Then
                Return Guid.Empty
            Else
                Return CType(value, Guid)
            End If
        End Function
    End Class

    Partial Public Class ComparisonFeatureKeyMapFeatureIndex
        Inherits ComparisonBase
        ' Switch software  load
        Private m_switchSoftwareLoad As Guid

        ''' <summary>
        ''' The software load of the switch is looked up once, when the comparison is built.
        ''' </summary>
        Public Sub New(schemaObj As Utilities.IClsDataDefinition, args As SwitchSyncArgs, msSyncAction As String)
            MyBase.New(schemaObj, args, msSyncAction)
            m_switchSoftwareLoad = GetSwitch_GUID_SoftwareLoadOnly(args.SwitchGuid)
        End Sub

        ''' <summary>
        ''' Filled by BeforeBeginCompare; GetCurrentResults loops over it, so it must be loaded
        ''' first.
        ''' </summary>
        Private m_FKMGroups As Hashtable
        'Manufacturer feature name list.
        Private m_Manufacturer_Feature_Name_List As Hashtable

        Protected Overrides Function GetColumnsToIgnore() As StringCollection
            Dim retVal = GetStandardColumnsToIgnore()
            ' The feature index table's own key column is excluded from the compared columns.
            retVal.AddRange({"FeatureKeyMapFeatIndexGUID"})
            Return retVal
        End Function

        Protected Overrides Function GetCurrentResults(switchGuid As Guid) As DataTable
            ' get the layout of the list
            Dim retVal As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.FeatureKeyMapFeatIndex, False, False)
            ' Each entry's value is passed to the key map DAO, and the rows returned are merged
            ' into one table with the FeatureKeyMapFeatIndex schema.
            For Each group As DictionaryEntry In FKMGroups()
                Dim keyMapDao As New FeatureKeyMap
                Dim reader As DataTable = keyMapDao.DoRealListByGroup(group.Value)
                retVal.Merge(reader)
            Next
            Return retVal
        End Function

        Protected Overrides Function GetFilterFields() As FilterFields
            ' Rows are filtered on the record GUID, software load and feature.
            Return FilterFields.NewFilter({Schema.FeatureKeyMapFeatIndex.Fields.GUID.ToString, Schema.FeatureKeyMapFeatIndex.Fields.SoftwareLoadGUID.ToString, Schema.FeatureKeyMapFeatIndex.Fields.FeatureGUID.ToString})
        End Function

        Protected Overrides Sub BeforeBeginCompare()
            FKMGroups = FeatureKeyMap.ListFKMBySwitch(SyncArgs.SwitchGuid, BaseDaoHelper)
            ' SwitchType is converted with CByte, so a value outside 0 to 255 would throw an
            ' overflow exception here.
            Manufacturer_Feature_Name_List = FeatureKeyMap.ListManufactuer_Feature_Name(CByte(SwitchType), BaseDaoHelper)
        End Sub

    End Class
End Class
