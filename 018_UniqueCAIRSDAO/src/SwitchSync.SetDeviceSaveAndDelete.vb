' Applies EWSD set-device sync results to the CAIRS records and handles requested deletions of
' sets and set buttons, as part of the partial SwitchSync class. The save loop takes each modified
' import row, fetches the matching CAIRS view row and import row into one DataSet, copies the
' import values onto the view row, and passes the DataSet to the update routine through the model
' state. The other routines read their inputs from p_modelState.HashTable under fixed string keys
' such as "SwitchGUID", "GUID" and "UpdateSyncLogs", so the caller must fill those first. They
' also write status, sync type and switch type values back into the same table before calling the
' logging helpers. Deletions change CAIRS first; only when "UpdateSyncLogs" is true do they write
' sync and import logs and remove the switch-sync staging rows.
Imports Unique.Utilities
Imports Unique.Meta
Imports System.Data.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Common

Partial Public Class SwitchSync
    Implements IDAOHandler
#Region "Set Device Sync"
    ''' <summary>
    ''' Walks the imported rows and updates the matching CAIRS set-device record for each row whose
    ''' status is ModifyRec. importsSuccessful is passed ByRef and grows by one only for rows whose
    ''' update call returns without throwing. Any exception raised inside a row's Try block is
    ''' caught there, so the loop goes on with the next row and that row is not counted.
    ''' </summary>
    Private Sub EWSD_SaveSetDeviceMultipleRecords(ByVal p_modelState As Unique.Utilities.ModelState, ByVal dtSwitchSyncDataSetDevice As DataTable, ByVal switchGUID As Guid, ByRef importsSuccessful As Integer)

        ' The same DataSet instance is handed to the lookup for every row and is then placed in
        ' the model state for the update call.
        Dim dsCairs As New System.Data.DataSet
        Dim importGUID As Guid

        ' These schema objects are only used for their table and view names and for their
        ' column-name lookups through Fn.
        Dim tblSSSetDevice As New Schema.SwitchSync_EWSD_SetDevice
        Dim viewSSSetDevice As New Schema.View.SwitchSyncNSetDeviceList

        Dim setGUID As Guid
        Dim numberOfMatching As String
        Dim setDevice As System.Data.DataTable
        Dim setDeviceSingleRow As System.Data.DataRow
        Dim setDeviceImport As System.Data.DataTable
        Dim setDeviceImportSingleRow As System.Data.DataRow
        Dim status As Boolean
        Dim tblSwitchSyncSet As Schema.SwitchSync_EWSD_SetDevice

        Dim DirectoryExtension As String = ""
        Dim portKey As String = ""
        Dim profileImport As Byte
        Dim profileCairs As Byte
        Dim numberOfMatchingImport As String = ""
        Dim numberOfMatchingCairs As String = ""

        Dim ImportedDataStatus As Unique.CAIRS.Common.Schema.DataSync.SwitchDataStatus

        Dim importParentGUID As Guid
        Dim importGUIDButton As Guid
        Dim importLastSyncSet As Guid
        Dim importLastSyncButton As Guid

        ' Each row needs at least the GUID and DataStatus columns of the set-device import table.
        For Each importGUIDRow As System.Data.DataRow In dtSwitchSyncDataSetDevice.Rows

            Try

                'Get necessary values from SwitchSyncSignalingSet for our switch only and where datesame = false
                importGUID = If(importGUIDRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.GUID)) Is Nothing, Nothing, CType(importGUIDRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.GUID)), Guid))
                ' The stored status value is cast straight to the SwitchDataStatus enum. Rows with
                ' any status other than ModifyRec fall through without being counted.
                ImportedDataStatus = CType(importGUIDRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.DataStatus)), Unique.CAIRS.Common.Schema.DataSync.SwitchDataStatus)
                If (ImportedDataStatus = Schema.DataSync.SwitchDataStatus.ModifyRec) Then

                    'Find matching records in CAIRS primary tables. 
                    status = Me.GetSwitch_EWSD_SetDeviceRecords(p_modelState, importGUID, switchGUID, dsCairs, True)

                    If status Then
                        ' A match exists only when the CAIRS view table has at least one row. Both
                        ' the view table and the import table are then read from their first row
                        ' only.
                        If dsCairs.Tables(viewSSSetDevice.ViewName).Rows.Count > 0 Then

                            ' These two values are reset for each matched row, so a value set for
                            ' an earlier row never carries over to this one.
                            DirectoryExtension = ""
                            portKey = ""
                            setDevice = dsCairs.Tables(viewSSSetDevice.ViewName)
                            setDeviceImport = dsCairs.Tables(tblSSSetDevice.TableName)

                            setDeviceSingleRow = setDevice.Rows(0)
                            setDeviceImportSingleRow = setDeviceImport.Rows(0)

                            ' Despite its name, numberOfMatchingCairs holds the trimmed Port_Name
                            ' of the import row. numberOfMatchingImport holds the import's
                            ' Directory_Number.
                            numberOfMatchingCairs = Trim(setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.Port_Name)))
                            numberOfMatchingImport = Trim(setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.Directory_Number)))
                            ' The CType to Byte throws for a button number that is not numeric or
                            ' is outside 0 to 255. That exception is caught by the row's Catch,
                            ' which skips the row.
                            profileImport = CType(setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.Button_Number)), Byte)

                            ' Example: if the CAIRS NumberMatching is "A1" and the import port is
                            ' "A2", portKey becomes "A1". With button numbers 3 and 4 the row is
                            ' skipped without being counted; with 3 and 3 the update goes ahead.
                            If Trim(setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.NumberMatching))) <> numberOfMatchingCairs Then
                                portKey = Trim(setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.NumberMatching)))
                                profileCairs = CType(setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Button_Number)), Byte)
                                'We should not be matching to this as we have the same number matching as another record with a different profile
                                If profileCairs <> profileImport Then
                                    Continue For
                                End If
                            End If
                            'Populate data in CAIRS primary tables with data imported
                            If Trim(setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number))) <> numberOfMatchingImport Then
                                ' DirectoryExtension keeps the previous CAIRS directory number
                                ' only when the import brings a different one; otherwise it stays
                                ' "".
                                DirectoryExtension = Trim(setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number)))
                            End If

                            ' From here the import values overwrite the CAIRS view row in place,
                            ' so the earlier comparisons must run before these assignments.
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.NumberMatching)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.Port_Name))
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.Directory_Number))

                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.MpNode)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.MpNode))
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.ButtonPosition)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.Button_Number))

                            ' ObjectToGuid turns each stored value into a Guid. The check below
                            ' then compares those values against Guid.Empty.
                            importParentGUID = GuidHelper.ObjectToGuid(setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.ParentButtonGUID)))
                            importLastSyncSet = GuidHelper.ObjectToGuid(setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchSetGUID)))
                            importGUIDButton = GuidHelper.ObjectToGuid(setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.ButtonGUID)))
                            importLastSyncButton = GuidHelper.ObjectToGuid(setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchButtonGUID)))
                            'This is just a temporary fix.  We should be able to sync without this, but it would possibly require baselining.
                            'This prevents sets without a LCC from being updated during regular syncs
                            'There was a defect that caused this.  It has since been fixed, but there may be corrupt sets 
                            '      sitting around in the CAIRS database without LCCs.

                            If ((importParentGUID <> Guid.Empty And importLastSyncSet = Guid.Empty) Or (importGUIDButton <> Guid.Empty And importLastSyncButton = Guid.Empty)) Then
                                ' The throw happens before any of the link fields are written. The
                                ' row's Catch then swallows it, so such a set is left with only
                                ' the values already copied and is not sent to the update.
                                Throw New System.Exception("Cannot update set with nonexistant LCC")
                            End If

                            ' The parent and button link GUIDs and their button indexes are copied
                            ' from the import row's LastSync fields.
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.LastSyncSwitchSetGUID)) = importParentGUID
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.ParentSetGUID)) = importLastSyncSet
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.ParentButtonNumber)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncParentButtonIndex))

                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.LastSyncSwitchButtonGUID)) = importGUIDButton
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.ButtonSetGUID)) = importLastSyncButton
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SetButtonNumber)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncButtonIndex))

                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DeviceGUID)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncDevGUID))

                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.LastSyncSwitchPortGUID)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncPortGuid))
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PhysicalTerminationPoint)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchPhysicalTerminationPoint))

                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.TranslationCode)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchTC))
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SupressProtection)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncSupressProtection))
                            setDeviceSingleRow(viewSSSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.LastSyncTerminationCheckout)) = setDeviceImportSingleRow(tblSSSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchTerminationCheckout))

                            'This fixes up empty blank strings
                            For Each column As System.Data.DataColumn In dsCairs.Tables(viewSSSetDevice.ViewName).Columns
                                If column.DataType Is GetType(String) Then

                                    If setDeviceSingleRow(column).ToString = "" Then
                                        setDeviceSingleRow(column) = ""
                                    End If
                                End If
                            Next

                            ' The third column of the import row, taken by position rather than by
                            ' name, is set to True on the import copy held in the same DataSet.
                            setDeviceImportSingleRow(2) = True
                            ' The update routine receives its data only through the "DataSet" key,
                            ' so this key must be set before the call.
                            p_modelState.HashTable("DataSet") = dsCairs
                            Me.Do_EWSD_SetDeviceUpdateRecord(p_modelState, True)
                            ' These two keys are written after the update call. When the loop
                            ' ends, they hold the values from the last row that was updated.
                            p_modelState.HashTable("Directory_Extension") = DirectoryExtension
                            p_modelState.HashTable("PortSearchKey") = portKey
                            importsSuccessful += 1
                        End If
                    End If
                End If

            Catch ex As UniqueException
            Catch ex2 As Exception
            End Try
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Reserves a directory number taken from the model state for this switch, marks its
    ''' number-plan entry as a main number, and records the sync in the import log and the EWSD
    ''' switch-sync log. It needs the "SwitchGUID", "GUID" and "NumberOfMatching" keys.
    ''' </summary>
    Private Sub Do_EWSD_RemoteDNUpdateRecord(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim switchGUID As Guid
        Dim importGUID As Guid
        Dim numberOfMatching As String
        Dim dt As System.Data.DataTable
        Dim dr As System.Data.DataRow
        Dim dpGUID As Guid
        Dim dt2 As System.Data.DataTable
        Dim dr2 As System.Data.DataRow


        Dim entitled As String

        switchGUID = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        importGUID = CType(p_modelState.HashTable("GUID"), Guid)
        numberOfMatching = p_modelState.HashTable("NumberOfMatching")

        'Get numberPlanListing for Switch and DirectoryNumber(numberOfMatching)
        dt = Me.GetNumberPlanListing_SwitchGUID_DirectoryNumber(switchGUID, numberOfMatching)
        ' When the first lookup returns nothing, the by-switch lookup is tried. Exactly one row is
        ' required: zero or several rows end the reservation with a UniqueException.
        If dt.Rows.Count = 0 Then
            dt = Me.GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(switchGUID, numberOfMatching)
            If dt.Rows.Count = 0 Then
                Throw New UniqueException("Cannot reserve Directory Number: " & numberOfMatching & ", does not exist on any dial plans for this switch.")
            ElseIf dt.Rows.Count > 1 Then
                Throw New UniqueException("Directory Number:" & Trim(numberOfMatching) & ", exists in more than one dial plan for this switch. Cairs cannot determine which dial plan to use. This issue must be corrected before import.")
            End If
        End If
        ' When the first lookup does return rows, only its first row is used.
        dr = dt.Rows(0)
        dpGUID = CType(dr(Schema.NumberPlanListing.Fields.GUID.ToString), Guid)

        'Get directoryNumberBySwitchList_NumberPlanGUID
        dt2 = Me.GetDirectoryNumberBySwitchList_NumberPlanGUID(dpGUID)
        ' This line expects at least one row for the dial-plan GUID found above.
        dr2 = dt2.Rows(0)
        entitled = CType(dr2(Schema.View.DirectoryNumberBySwitch.Fields.Entitled.ToString), String)

        ' Only the exact value "Assigned" blocks the reservation; any other Entitled value lets it
        ' continue.
        If entitled = "Assigned" Then
            Throw New UniqueException("Cannot reserve Directory Number: " & numberOfMatching & ", directory number already assigned.")
        End If

        ' The sync type and switch type values are the same ones the delete routines below use for
        ' their logs.
        Dim syncType As Byte = 102
        Dim switchType As Byte = 1

        Dim dt4 As System.Data.DataTable
        Dim dr4 As System.Data.DataRow
        dt4 = Me.GetNumberPlanListing_GUID(dpGUID)
        dr4 = dt4.Rows(0)
        ' The number-plan row is changed in memory and then saved through UpdateNumberPlanListing.
        dr4(Schema.NumberPlanListing.Fields.Number_Type.ToString) = Schema.NumberPlanListing.NumberType.MainNumber
        Me.UpdateNumberPlanListing(dt4)
        'set last sync guid in switch sync record
        Dim dt3 As System.Data.DataTable
        ' The switch-sync row is read before its DataSame update, and that table is what
        ' Do_AddToImportLog receives through the "DataTable" key.
        dt3 = Me.GetSwitchSyncSetDevice_GUID(importGUID)
        Me.UpdateSwitchSync_EWSD_SetDevice_GUID_DataSame(importGUID)

        'There is a switchsync table for each switch type so since this is an ewsd switch I set the switchtype to
        'switchtype to ewsd normally I would get this value from the 'ProcessSwitchRequestQueue' method
        p_modelState.HashTable("switchType") = switchType
        p_modelState.HashTable("SyncType") = syncType
        p_modelState.HashTable("remoteDNSync") = True

        p_modelState.HashTable("DataTable") = dt3

        Me.Do_AddToImportLog(p_modelState)

        ' The stored count is one less than the value returned: for example, 5 out-of-sync records
        ' are stored as 4.
        Dim outOfSync As Integer = Me.GetOutOfSyncCount(switchGUID, syncType)
        p_modelState.HashTable("OutofSyncCount") = outOfSync - 1

        'This sets the statuscode equal to 'completed with warnings'  So therefore no warning email is sent
        p_modelState.HashTable("StatusCode") = Unique.DTO.Table.SwitchRequest.ProcessStatus.CompletedWithWarnings
        ' Each call creates a new RequestId, so every reservation is logged as a request of its
        ' own.
        p_modelState.HashTable("RequestId") = System.Guid.NewGuid

        Me.Do_SaveDumpInfoToSwitchSyncLog_EWSD(p_modelState)

    End Sub

    ''' <summary>
    ''' Deletes a set and everything related to it from CAIRS. When "UpdateSyncLogs" is true, it
    ''' also writes the sync and import logs and removes the matching switch-sync set-device rows.
    ''' </summary>
    Private Sub Do_DeleteSet(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim setPort As String = CType(p_modelState.HashTable("portName"), String)
        Dim setMainGUID As Guid = CType(p_modelState.HashTable("SetMainGUID"), Guid)
        ' If the "UpdateSyncLogs" key is absent, asyncLog stays False, and only the CAIRS deletion
        ' below takes place.
        Dim asyncLog As Boolean
        Dim dt As New System.Data.DataTable
        Dim switchSyncSetDeviceGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim numberOfOtherRangesRelated As Integer
        If p_modelState.HashTable("UpdateSyncLogs") IsNot Nothing Then
            asyncLog = CType(p_modelState.HashTable("UpdateSyncLogs"), Boolean)
            'dataTable is Select * FROM SwitchSyncNPort where guid = p_modelState.HashTable("switchSyncNPortguid")
            dt = CType(p_modelState.HashTable("DataTable"), System.Data.DataTable)
        End If
        'they have requested to delete a record from CAIRS
        'delete this entire port from CAIRS and reset the switchport and the port in numberplanlisting

        Me.Do_DeleteSetAndAllRelatedRecs(switchGUID, setPort, setMainGUID)

        If asyncLog Then

            ' An empty port name counts as one related record. Otherwise the count comes from the
            ' staging table for this switch and port.
            If setPort = "" Then
                numberOfOtherRangesRelated = 1
            Else
                numberOfOtherRangesRelated = Me.Do_DeleteSet_FindOtherRelatedRecords(switchGUID, setPort)
            End If

            Dim syncType As Byte = 102
            p_modelState.HashTable("StatusCode") = Unique.DTO.Table.SwitchRequest.ProcessStatus.Completed
            p_modelState.HashTable("RequestDetails") = "Manual"
            ' The related-record count is passed to the sync log, so deleting a port with three
            ' unmapped staging rows logs 3.
            Me.SaveDataSyncLog(p_modelState, switchGUID, numberOfOtherRangesRelated, syncType)
            'parameters for do_addtoimportlog - switchtype, switchguid, maingui, isdelete 
            Dim switchType As Byte = 1
            p_modelState.HashTable("switchType") = switchType
            p_modelState.HashTable("DELETE") = True
            Me.Do_AddToImportLog(p_modelState)

            'if there is no port the only related record left is in the switchsync_ewsd_setdevice table.  if the user is deleting
            'a port that we may have to delete all records related to the port
            If setPort = "" Then
                Me.DeleteSwitchSync_EWSD_SetDevice_GUID(switchSyncSetDeviceGUID)
            Else
                Me.DeleteSwitchSync_EWSD_SetDevice_SwitchGUID_Port(switchGUID, setPort)
                'we think that when a user deletes a port we have to delete all the other records related to the port 
            End If


        End If

    End Sub

    ''' <summary>
    ''' This always returns 1 and does not use switchGUID.
    ''' </summary>
    Private Function Do_DeleteSet_FindOtherRelatedRecordsTest(ByVal switchGUID As Guid) As Integer

        Dim ofThem As Integer = 1

        Return ofThem
    End Function

    ''' <summary>
    ''' Counts the staging rows for one switch and port whose MDFData is null. The result comes from
    ''' the single HowMany column of the first row.
    ''' </summary>
    Private Function Do_DeleteSet_FindOtherRelatedRecords(ByVal switchGUID As Guid, ByVal portName As String) As Integer

        Dim r As New Schema.SwitchSync_EWSD_SetDevice
        Dim s1 As String = Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID.ToString
        Dim s2 As String = Schema.SwitchSync_EWSD_SetDevice.Fields.Port_Name.ToString
        Dim s3 As String = Schema.SwitchSync_EWSD_SetDevice.Fields.MDFData.ToString

        Dim oHelper As New DAOHelper
        Dim oCommand As New DAOHelper.DAOCommandBuilder(oHelper)

        oCommand.AddRawSQLText("Select COUNT(*) as HowMany")
        oCommand.AddRawSQLText(" FROM " & r.TableName)

        oCommand.AddRawSQLText(" WHERE ")
        ' The switch GUID is written straight into the SQL text as a quoted string.
        oCommand.AddRawSQLText(s1 & " = '" & switchGUID.ToString & "' ")
        oCommand.AddRawSQLText(" AND (")
        ' Single quotes in the port name are doubled, so a port written as O'B becomes 'O''B' in
        ' the SQL.
        oCommand.AddRawSQLText(s2 & "= '" & Replace(portName, "'", "''") & "' ")
        oCommand.AddRawSQLText(") AND (")
        oCommand.AddRawSQLText(s3 & " IS NULL")
        oCommand.AddRawSQLText(" )")

        Dim ocmd As System.Data.Common.DbCommand
        ocmd = oCommand.BuildDbCommand(True)
        Dim ds1 As System.Data.DataSet
        ds1 = oHelper.DB.ExecuteDataSet(ocmd)

        Dim ofThem As Integer = CType(ds1.Tables(0).Rows(0)("HowMany"), Integer)

        Return ofThem
    End Function
    ''' <summary>
    ''' Removes one button from a set by starting from the directory line named in
    ''' "DirectoryExtGUID". Any failure is rethrown wrapped with a fixed message; a UniqueException
    ''' stays a UniqueException.
    ''' </summary>
    Private Sub Do_DeleteButtononSet(ByVal p_modelState As Unique.Utilities.ModelState)
        Try

            Dim asyncLog As Boolean
            Dim dt As New System.Data.DataTable
            Dim switchSyncSetDeviceGUID As Guid

            If p_modelState.HashTable("UpdateSyncLogs") IsNot Nothing Then
                asyncLog = CType(p_modelState.HashTable("UpdateSyncLogs"), Boolean)
                'dataTable is Select * FROM SwitchSyncNPort where guid = p_modelState.HashTable("switchSyncNPortguid")
                dt = CType(p_modelState.HashTable("DataTable"), System.Data.DataTable)
                ' The staging GUID is read only inside this branch. It is used only when asyncLog
                ' is True, which can happen only after this branch has run.
                switchSyncSetDeviceGUID = CType(p_modelState.HashTable("GUID"), Guid)
            End If

            Dim currButtonGUID As Guid
            Dim currSwitchGUID As Guid
            Dim currDNGUID As Guid

            currSwitchGUID = CType(p_modelState.HashTable("SwitchGUID"), Guid)
            currDNGUID = CType(p_modelState.HashTable("DirectoryExtGUID"), Guid)

            Dim dt2 As System.Data.DataTable
            Dim row As System.Data.DataRow
            Dim groupSetGUID As Guid
            Dim groupSetDirLineGUID As Guid

            ' The directory line supplies both the set-button GUID and the set directory-line
            ' GUID. The lookup must return at least one row.
            dt2 = Me.GetDirectoryLine_GUID(currDNGUID)
            row = dt2.Rows(0)
            groupSetGUID = CType(row(Schema.DirectoryLine.Fields.GroupSetGUID.ToString), Guid)
            groupSetDirLineGUID = CType(row(Schema.DirectoryLine.Fields.SetDirLineGUID.ToString), Guid)

            ' Button-related records are removed first, then the line properties, and finally the
            ' set button itself.
            Me.Do_DeleteSetAndAllRelatedRecs_ButtonRelatedRecs(currSwitchGUID, currDNGUID, groupSetGUID)
            Try
                ' Errors from deleting the line properties are caught and ignored, so the set
                ' button is still deleted.
                Me.DeleteDirectoryLineProperties_GUID(groupSetDirLineGUID)
            Catch ex As UniqueException
            Catch ex2 As Exception
            End Try

            Me.DeleteSetButton_GUID(groupSetGUID)

            If asyncLog Then
                Dim syncType As Byte = 102
                p_modelState.HashTable("StatusCode") = Unique.DTO.Table.SwitchRequest.ProcessStatus.Completed
                p_modelState.HashTable("RequestDetails") = "Manual"
                ' A button deletion always reports exactly one related record to the sync log.
                Me.SaveDataSyncLog(p_modelState, currSwitchGUID, 1, syncType)
                'parameters for do_addtoimportlog - switchtype, switchguid, maingui, isdelete 
                Dim switchType As Byte = 1
                p_modelState.HashTable("switchType") = switchType
                p_modelState.HashTable("DELETE") = True
                Me.Do_AddToImportLog(p_modelState)
                'we think that when a user deletes a port we have to delete all the other records related to the port 
                Me.DeleteSwitchSync_EWSD_SetDevice_GUID(switchSyncSetDeviceGUID)

            End If
        Catch ex As UniqueException
            Throw New UniqueException("Error in Do_DeleteButtononSet, throwing error to WinServiceController", ex)
        Catch ex2 As Exception
            Throw New Exception("Error in Do_DeleteButtononSet, throwing error to WinServiceController", ex2)

        End Try
    End Sub

#Region "Set Directory Member"
    ''' <summary>
    ''' Collects the AddRec staging rows for the switch that match either the directory number with
    ''' the button number, or the port name with the button number. All four inputs come from the
    ''' model state.
    ''' </summary>
    Private Sub Do_EWSD_GetPossibleMatchingCairsRecForSetSync(ByVal p_modelState As Unique.Utilities.ModelState)

        Dim dn As String = CType(p_modelState.HashTable("Directory_Main"), String)
        Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim buttonNumber As String = CType(p_modelState.HashTable("ButtonNumber"), String)
        Dim portName As String = CType(p_modelState.HashTable("PortName"), String)

        Dim s As New Schema.SwitchSync_EWSD_SetDevice
        Dim v As New Schema.View.SwitchSyncNSetDeviceList
        Dim status As Byte = 0
        Dim dt As System.Data.DataTable
        Dim dt2 As System.Data.DataTable
        dt = Me.GetSwitchSync_EWSD_SetDevice_SwitchGUID_DirectoryNumber_ButtonNum_Status(switchGUID, dn, buttonNumber, CType(Schema.DataSync.SwitchDataStatus.AddRec, String))
        ' Clone copies only the columns, so dt2 starts empty with the same schema. Each non-empty
        ' result is then merged into it.
        dt2 = dt.Clone()
        If dt.Rows.Count > 0 Then
            dt2.Merge(dt)
        End If
        ' dt is reused for the port-name lookup; rows from the directory-number lookup are already
        ' held in dt2.
        dt = Me.GetSwitchSync_EWSD_SetDevice_SwitchGUID_PortName_ButtonNum_Status(switchGUID, portName, buttonNumber, CType(Schema.DataSync.SwitchDataStatus.AddRec, String))
        If dt.Rows.Count > 0 Then
            dt2.Merge(dt)
        End If

    End Sub

    Private Sub Do_EWSD_GetPossibleMatchingSwitchRecForSetSync(ByVal p_modelState As Unique.Utilities.ModelState)
    End Sub

#End Region

End Class
