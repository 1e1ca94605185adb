Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Classes
Imports Unique.CAIRS.Common.Classes.Alarm
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.DAO.SC
Imports Unique.CAIRS.DAO.IMX

Partial Public Class SwitchSync
  Implements IDAOHandler

#Region "SetDevice"

  Private Function Do_PerformSetDeviceSync_CompareTables_FilterNumbers(ByVal dtNeedToFilter As DataTable, _
                                                                       ByVal optionalParameters As String, _
                                                                       ByVal numberFieldName As String, _
                                                                      Optional ByVal buttonFieldName As String = "") As DataTable

    Dim dtReturn As New DataTable

    ' "X" in any case returns the input table itself, not a copy, so changes to the result
    ' change the source.
    If UCase(optionalParameters) = "X" Then
      dtReturn = dtNeedToFilter
      Return dtReturn
    End If

    Dim strRowFilter As String

    Dim strNumberStart As String = ""
    Dim strNumberEnd As String = ""

    'sample "5204000x&&5204999x"
    If InStr(optionalParameters, "&&") > 0 Then
      ' Takes the first seven and the last seven characters, e.g. "5204000&&5204999" gives
      ' 5204000 to 5204999. The bounds are quoted, so they are compared as text. The range only
      ' behaves numerically when the bounds and the field values have the same length.
      strNumberStart = Left(optionalParameters, 7)
      strNumberEnd = Right(optionalParameters, 7)
    Else
      strNumberStart = optionalParameters
    End If

    Dim dtView As DataTable
    Dim dv As New DataView(dtNeedToFilter)

    If strNumberEnd = "" Then
      strRowFilter = (numberFieldName & "='" & strNumberStart & "'")
    Else
      strRowFilter = (numberFieldName & ">='" & strNumberStart & "' AND " _
                           & numberFieldName & "<='" & strNumberEnd & "'")
    End If

    If buttonFieldName <> "" Then
      ' In a RowFilter, AND binds tighter than OR. The range is repeated on both sides so the
      ' filter reads as (range AND button 0) OR (range AND button 1).
      strRowFilter = strRowFilter & " AND " & buttonFieldName & "= '0' OR " _
                   & strRowFilter & " AND " & buttonFieldName & "= '1'"
    End If

    ' ToTable copies the matching rows into a new table and leaves the source untouched.
    dv.RowFilter = (strRowFilter)
    dtView = dv.ToTable

    dtReturn = dtView

    Return dtReturn

  End Function

  ''' <remarks>
  ''' A set may exists but not have any port assigned to it. 
  ''' This means that there would be no ports on that range 
  ''' to add the directory lines to, so when the directory lines
  ''' are added to the table. They should not be added.
  ''' 
  ''' A setdevice record could exists where the link is marked in error.
  ''' </remarks>
  Private Function Do_PerformSetDeviceSync_CompareTables_FilterNumbersNOPortSets(ByVal dtNeedToFilter As DataTable, _
                                                                      ByVal optionalParameters As String, _
                                                                      ByVal numberFieldName As String, _
                                                                     Optional ByVal buttonFieldName As String = "", _
                                                                     Optional ByVal portFieldName As String = "") As DataTable

    'By directory only
    Dim dtFilteredByDirectory As DataTable = Do_PerformSetDeviceSync_CompareTables_FilterNumbersNOPorts(dtNeedToFilter, _
                                                                                                        optionalParameters, _
                                                                                                        numberFieldName, _
                                                                                                        buttonFieldName, _
                                                                                                        portFieldName)
    If dtFilteredByDirectory.Rows.Count = 0 Then
      'Return empty data table.
      Return dtFilteredByDirectory
    End If

    Dim rowSetDeviceDump As DataRow
    Dim setDevDumpSetGUID As Guid
    Dim setDevDumpSetGUIDOLD As Guid
    Dim setGUIDFromDirectory As New List(Of Guid)
    Dim a_NewTable As DataTable

    ' The set GUID is added only when it differs from the previous row. Repeats are avoided only
    ' when rows are grouped by set; any repeats left in the list do not affect Contains.
    For Each rowSetDeviceDump In dtFilteredByDirectory.Rows
      setDevDumpSetGUID = rowSetDeviceDump.Item(SwitchSyncNSetDeviceList.Fields.SwitchReports_EWSD_SetDevice_SetGUID.ToString)
      If setDevDumpSetGUID <> setDevDumpSetGUIDOLD Then
        'A directory may appear across different ports that are in different sets
        'Here we compile the list of sets the directories occur in.
        setGUIDFromDirectory.Add(setDevDumpSetGUID)
        setDevDumpSetGUIDOLD = setDevDumpSetGUID
      End If
    Next rowSetDeviceDump

    a_NewTable = dtNeedToFilter.Clone
    Dim setDevDumpSetGUIDfromPort As Guid
    ' Clone keeps the column order, so this ordinal is also valid on the source rows read below.
    Dim dtFieldSetGUIDPosition As Integer = a_NewTable.Columns.Item(SwitchSyncNSetDeviceList.Fields.SwitchReports_EWSD_SetDevice_SetGUID.ToString).Ordinal

    For Each rowSetDeviceDump In dtNeedToFilter.Rows

      setDevDumpSetGUIDfromPort = rowSetDeviceDump.Item(dtFieldSetGUIDPosition)

      If setGUIDFromDirectory.Contains(setDevDumpSetGUIDfromPort) Then
        a_NewTable.Rows.Add(rowSetDeviceDump.ItemArray)
      End If

    Next rowSetDeviceDump
    ' Marks the copied rows as Unchanged so they are not treated as new inserts later.
    a_NewTable.AcceptChanges()

    Return a_NewTable

  End Function

  ''' <remarks>
  ''' A set may exists but not have any port assigned to it. 
  ''' This means that there would be no ports on that range 
  ''' to add the directory lines to, so when the directory lines
  ''' are added to the table. They should not be added.
  ''' 
  ''' A setdevice record could exists where the link is marked in error.
  ''' </remarks>
  Private Function Do_PerformSetDeviceSync_CompareTables_FilterNumbersNOPorts(ByVal dtNeedToFilter As DataTable, _
                                                                      ByVal optionalParameters As String, _
                                                                      ByVal numberFieldName As String, _
                                                                     Optional ByVal buttonFieldName As String = "", _
                                                                     Optional ByVal portFieldName As String = "") As DataTable


    Dim dtReturn As New DataTable
    Dim strRowFilter As String
    Dim strNumberStart As String = ""
    Dim strNumberEnd As String = ""

    'sample "5204000x&&5204999x"
    If InStr(optionalParameters, "&&") > 0 Then
      strNumberStart = Left(optionalParameters, 7)
      strNumberEnd = Right(optionalParameters, 7)
    Else
      strNumberStart = optionalParameters
    End If

    Dim dtView As DataTable
    Dim dv As New DataView(dtNeedToFilter)

    If strNumberEnd = "" Then
      strRowFilter = (numberFieldName & "='" & strNumberStart & "'")
    Else
      strRowFilter = (numberFieldName & ">='" & strNumberStart & "' AND " _
                           & numberFieldName & "<='" & strNumberEnd & "'")
    End If

    If buttonFieldName <> "" Then
      ' For PortBoardNo, an unassigned port is matched as an empty string rather than as NULL.
      If buttonFieldName = Schema.SwitchReports_EWSD_SetDevice.Fields.PortBoardNo.ToString Then
        strRowFilter = strRowFilter & " AND " & buttonFieldName & "= '0' AND " _
                                    & portFieldName & "=''"
      Else
        ' The range is repeated on both sides of OR for the same precedence reason. Only rows
        ' with a null port on button 0 or 1 are kept.
        strRowFilter = strRowFilter & " AND " & buttonFieldName & "= '0' AND " _
                                    & portFieldName & " IS NULL OR " _
                                    & strRowFilter & " AND " & buttonFieldName & "= '1'AND " _
                                    & portFieldName & " IS NULL"
      End If

    End If


    dv.RowFilter = (strRowFilter)
    dtView = dv.ToTable

    dtReturn = dtView

    Return dtReturn

  End Function

#End Region

  Private Function Do_PerformSetDeviceSync_CompareTables_FilterPorts(ByVal dtNeedToFilter As DataTable, _
                                                                     ByVal portsOnNumberRange As List(Of String), _
                                                                     ByVal fieldName As String) As DataTable

    Dim a_NewTable As DataTable
    ' A table inside a DataSet is cloned with its whole DataSet, so the result keeps the same
    ' DataSet membership; the copy is then picked by table name.
    If dtNeedToFilter.DataSet Is Nothing Then
      a_NewTable = dtNeedToFilter.Clone
    Else
      Dim ds As DataSet = dtNeedToFilter.DataSet.Clone
      a_NewTable = ds.Tables.Item(dtNeedToFilter.TableName)
    End If

    Dim rowSetDeviceDump As DataRow

    Dim intFieldPosition As Integer = a_NewTable.Columns.Item(fieldName).Ordinal
    Dim strPortFromString As String

    For Each rowSetDeviceDump In dtNeedToFilter.Rows

      strPortFromString = rowSetDeviceDump.Item(intFieldPosition).ToString
      If strPortFromString <> "" Then
        ' Port values are trimmed before the lookup, so list entries must match exactly once
        ' trimmed. Empty ports are never kept.
        If portsOnNumberRange.Contains(Trim(strPortFromString)) Then
          a_NewTable.Rows.Add(rowSetDeviceDump.ItemArray)
        End If
      End If

    Next rowSetDeviceDump

    a_NewTable.AcceptChanges()

    Return a_NewTable

  End Function

  ''' <summary>
  ''' Sorts a comma-separated list of "start-end" entries by their leading number. For example
  ''' "5-6,2-3" becomes "2-3,5-6": the entry starting at 2 is taken when the ceiling reaches 2,
  ''' and the one starting at 5 when it reaches 5.
  ''' </summary>
  Private Function Do_PerformSetDeviceSync_CompareTables_ReorderIntercoms(ByVal intercoms As String) As String

    Dim strIntercoms() As String
    Dim lngNumber As Integer
    Dim lngCeiling As Integer
    Dim lngPosition As Integer
    Dim strPortRange As String = ""
    Dim lngDash As Integer
    Dim lngCeilingOLD As Integer
    Dim lngFloorOLD As Integer
    Dim lngNext As Integer
    Dim blnFound As Boolean

    strIntercoms = intercoms.Split(","c)

    lngCeiling = 0

    Do

      blnFound = False
      For lngPosition = 0 To UBound(strIntercoms)

        lngDash = InStr(strIntercoms(lngPosition), "-")
        ' An entry with no "-" gives Left a negative length, and Left raises an error.
        lngNumber = CInt(Left(strIntercoms(lngPosition), lngDash - 1))

        ' An entry is taken when its start equals the current ceiling; entries sharing a start
        ' keep their original order. The ceiling then moves to the next larger start until none
        ' is left. Entries with a negative start are never taken.
        If lngNumber = lngCeiling Then
          If strPortRange = "" Then
            strPortRange = strIntercoms(lngPosition)
          Else
            strPortRange = strPortRange & "," & strIntercoms(lngPosition)
          End If
          lngFloorOLD = lngNumber
          ' Despite its name, this counts the entries taken so far. The loop ends early once
          ' every entry has been placed.
          lngCeilingOLD += 1
        ElseIf lngNumber > lngCeiling And (Not blnFound Or lngNumber < lngNext) Then
          lngNext = lngNumber
          blnFound = True
        End If
      Next lngPosition

      If lngCeilingOLD = UBound(strIntercoms) + 1 Then
        Exit Do
      End If

      lngCeiling = lngNext
    Loop Until Not blnFound

    Return strPortRange

  End Function

#Region "SetDevice"


  Private Sub Do_PerformSetDeviceSync_UpdateSwitchSyncLog_EWSDStatus(ByVal dtSwitchSyncLog_EWSD As DataTable, ByVal SyncDetails As String)

    Dim syncLogSchema As New Schema.SwitchSyncLog_EWSD
    Dim dr As DataRow

    ' Requires at least one row. Only the first row is marked Completed.
    dr = dtSwitchSyncLog_EWSD.Rows(0)

    dr.Item(syncLogSchema.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncStatus)) = DTO.Table.SwitchRequest.ProcessStatus.Completed
    dr.Item(syncLogSchema.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncDetails)) = SyncDetails

    UpdateSwitchSyncLog_EWSDTable(dtSwitchSyncLog_EWSD)

  End Sub

  'This function must be call with p_modelState.HashTabel either nil
  'or contains key "DataSet" with a dataset object representing 
  'the SwitchSyncNSetDeviceList DataTable.
  Private Sub Do_EWSD_CheckSetDeviceRecord(ByVal p_modelState As ModelState)

    ' Needs the view table and the SwitchSync_EWSD_SetDevice table in the DataSet, each with at
    ' least one row. Only row 0 of each is checked.
    Dim ds As DataSet = p_modelState.HashTable("DataSet")

    Dim sw_nspl As New SwitchSyncNSetDeviceList
    Dim dtSwitchSyncNSetDeviceList As DataTable = ds.Tables(sw_nspl.ViewName)
    Dim dr As DataRow = dtSwitchSyncNSetDeviceList.Rows(0)

    Dim sw_ssetd As New Schema.SwitchSync_EWSD_SetDevice
    Dim dtSwitchSync_EWSD_SetDevice As DataTable = ds.Tables(sw_ssetd.TableName)
    Dim drSwitchSync_EWSD_SetDevice As DataRow = dtSwitchSync_EWSD_SetDevice.Rows(0)

    Dim byteErrorInLink As Byte
    ' A null ErrorInLink counts as 0.
    If drSwitchSync_EWSD_SetDevice.Item(sw_ssetd.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.ErrorInLink)) Is DBNull.Value Then
      byteErrorInLink = 0
    Else
      byteErrorInLink = drSwitchSync_EWSD_SetDevice.Item(sw_ssetd.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.ErrorInLink))
    End If

    'Check if the Port Name exist on the switch
    Dim guidSwitch As Guid = dr(sw_nspl.Fn(SwitchSyncNSetDeviceList.Fields.SwitchGUID))
    Dim strPortName As String = dr(sw_nspl.Fn(SwitchSyncNSetDeviceList.Fields.Port_Name))
    Dim strDirectory As String = dr(sw_nspl.Fn(SwitchSyncNSetDeviceList.Fields.Directory_Number))
    Dim byteButtonNumber As Byte = dr(sw_nspl.Fn(SwitchSyncNSetDeviceList.Fields.Button_Number))

    Dim portCardType As Common.Schema.PortDetail.CardType
    Dim guidPort As Guid
    Dim blnPortExists As Boolean = GetCardType(guidSwitch, strPortName, portCardType, guidPort)

    Dim nsplRow As DataRow
    Dim nspl As New Schema.NumberPlanListing
    Dim dtNumberPlanListing As DataTable = GetNumberPlanListing_SwitchGUID_DirectoryNumber(guidSwitch, strDirectory)
    Dim blnNumberExists As Boolean
    Dim guidNumberPlanListing As Guid

    ' The first lookup is tried before the fallback. More than one match in either lookup is an
    ' error, because the dial plan to use would be ambiguous.
    If dtNumberPlanListing.Rows.Count > 0 Then

      If dtNumberPlanListing.Rows.Count > 1 Then
        Throw New UniqueException("Directory:" & Trim(strDirectory) _
          & ", exists in more than one dial plan for this switch. Cairs cannot determine which dial plan" _
          & " to use. This issue must be corrected before import.")
      Else
        nsplRow = dtNumberPlanListing.Rows(0)
        blnNumberExists = True
        guidNumberPlanListing = nsplRow(nspl.Fn(Schema.NumberPlanListing.Fields.GUID))
      End If

    Else
      dtNumberPlanListing = GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(guidSwitch, strDirectory)
      If dtNumberPlanListing.Rows.Count > 0 Then
        If dtNumberPlanListing.Rows.Count > 1 Then
          Throw New UniqueException("Directory:" & Trim(strDirectory) _
              & ", exists in more than one dial plan for this switch. Cairs cannot determine which dial plan" _
              & " to use. This issue must be corrected before import.")
        Else
          nsplRow = dtNumberPlanListing.Rows(0)
          blnNumberExists = True
          guidNumberPlanListing = nsplRow(nspl.Fn(Schema.NumberPlanListing.Fields.GUID))
        End If
      Else
        blnNumberExists = False
      End If

    End If

    'If the number exists but no port name is given there is nothing more to check here.
    If blnNumberExists And strPortName = "" Then Exit Sub

    'If the number already exists and the number is in a set/buttons then we know that the port is assigned through this
    'numbers settings. See if the port is movable if it is and the CAIRS port is different
    'from the Switch port name then make the port in CAIRS assigned
    Dim blnPortNumberShouldBeSet As Boolean

    Dim dtSetMain As DataTable
    Dim guidSetMain As Guid

    If blnPortExists And blnNumberExists Then

      Dim setm As New Schema.SetMain
      Dim dtSetDevice As DataTable = GetSetDeviceList_SwitchGUID_DirectoryNumber_PortName(guidSwitch, strDirectory, strPortName)
      ' When a set device record exists for this directory and port, its GUID is used to find
      ' the set. Otherwise the port GUID is used.
      If dtSetDevice.Rows.Count > 0 Then
        dr = dtSetDevice.Rows(0)
        Dim guidSetDevice As Guid = dr(sw_nspl.Fn(SwitchSyncNSetDeviceList.Fields.SwitchReports_EWSD_SetDevice_GUID))
        dtSetMain = GetSetMain_PortGUID(guidSetDevice)
      Else
        dtSetMain = GetSetMain_PortGUID(guidPort)
      End If

      ' No set found means the number was deassigned, so it is flagged to be assigned again.
      If dtSetMain.Rows.Count <= 0 Then

        'If the number/button assignment does not exists then we are going to assign the number.
        'This will occur when the AM executes a set device command and a xcp register is setup.
        'The command causes the number to be deassigned. If we do a data comparison between the switch and cairs
        'without doing another compare we will add the number again. 
        blnPortNumberShouldBeSet = True

      Else
        ' When the link is in error, no button comparison is made and "IsAssigned" stays False.
        If byteErrorInLink = 1 Then

        Else
          guidSetMain = dtSetMain.Rows(0).Item(setm.Fn(Schema.SetMain.Fields.GUID))
          Dim btn As New Schema.SetButton
          Dim dtSetButton As DataTable = GetSetButton_SetGUID(guidSetMain)
          For Each drSetButton As DataRow In dtSetButton.Rows
            Dim byteButtonNumberCairs As Byte = drSetButton(btn.Fn(Schema.SetButton.Fields.Button_Number))
            If byteButtonNumberCairs = byteButtonNumber Then
              Dim guidSetButton As Guid = drSetButton(btn.Fn(Schema.SetButton.Fields.GUID))
              Dim di As New Schema.DirectoryLine
              Dim dtDirectoryLine As DataTable = GetDirectoryLine_SetButtonGUID(guidSetButton)
              If dtDirectoryLine.Rows.Count > 0 Then
                Dim guidNPL As Guid = dtDirectoryLine.Rows(0).Item(di.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID))

                ' The button points to a different dial plan listing. Its directory and switch
                ' name are stored for the update step, which reads "Directory_Extension".
                If guidNumberPlanListing <> guidNPL Then
                  dtNumberPlanListing = GetNumberPlanListing_GUID(guidNPL)
                  nsplRow = dtNumberPlanListing.Rows(0)
                  Dim strNewDirectory As String = nsplRow(nspl.Fn(Schema.NumberPlanListing.Fields.Directory_Number))
                  Dim guidSwitchNew As Guid = nsplRow(nspl.Fn(Schema.NumberPlanListing.Fields.SwitchGuid))
                  Dim sw As New Schema.Switch
                  Dim dtSwitch As DataTable = GetSwitch_GUID(guidSwitchNew)
                  Dim strSwitchNameNew As String = dtSwitch.Rows(0).Item(sw.Fn(Schema.Switch.Fields.Switch_Name))
                  blnPortNumberShouldBeSet = True
                  p_modelState.HashTable("portName") = strPortName
                  p_modelState.HashTable("buttonNumber") = byteButtonNumber
                  p_modelState.HashTable("Directory_Extension") = strNewDirectory
                  p_modelState.HashTable("switchName") = strSwitchNameNew
                Else
                End If
              End If
              ' Only the first button with a matching number is checked.
              Exit For
            End If
          Next drSetButton

        End If

      End If
    Else
      'Get dirctory line and see if directory is assigned to a set if not we should add as main directory
      dtSetMain = GetDirectoryLine_NumberPlanListingGUID(guidNumberPlanListing)
      ' No directory line refers to this listing, so the number is flagged to be added as the
      ' main directory.
      If dtSetMain.Rows.Count = 0 Then
        p_modelState.HashTable("Directory_Main") = True
      End If
    End If

    ' This and the entries above are written before the existence checks, so they stay in the
    ' hash table even when an exception follows.
    p_modelState.HashTable("IsAssigned") = blnPortNumberShouldBeSet

    If blnPortExists And blnNumberExists Then

    ElseIf Not blnPortExists And Not blnNumberExists Then
      Throw New Utilities.UniqueException("Cannot add, port: " & Trim(strPortName) & " and directory:" & Trim(strDirectory) & ", does not exist for this switch.")
    ElseIf Not blnPortExists Then
      Throw New Utilities.UniqueException("Cannot add, port: " & Trim(strPortName) & ", does not exist for this switch.")
    ElseIf Not blnNumberExists Then
      Throw New Utilities.UniqueException("Cannot add, directory:" & Trim(strDirectory) & ", does not exist for this switch.")
    End If

  End Sub

  'This function must be call with p_modelState.HashTabel either nil or contains the only key "DataSet"/
  'with a object of dataset to represent the Table SwitchSyncNSetDeviceList.
  Private Sub Do_EWSD_SetDeviceUpdateRecord(ByVal p_modelState As ModelState, Optional ByVal skipOutOfSyncLogCount As Boolean = False)

    'Directory number to use when the button points to another dial plan.
    Dim directoryExtension As String = ""
    If p_modelState.HashTable("Directory_Extension") IsNot Nothing Then
      directoryExtension = p_modelState.HashTable("Directory_Extension")
    End If

    'Let wildcard be added to the input port number to deal with Name subsitituion
    'when the port is set by a running AM program.
    Dim portSearchKey As String = ""
    If p_modelState.HashTable("PortSearchKey") IsNot Nothing Then
      portSearchKey = p_modelState.HashTable("PortSearchKey")
    End If

    Dim ds As DataSet = p_modelState.HashTable("DataSet")

    Dim sw_nspl As New SwitchSyncNSetDeviceList
    Dim dtSwitchSyncNSetDeviceList As DataTable = ds.Tables(sw_nspl.ViewName)
    Dim dr As DataRow = dtSwitchSyncNSetDeviceList.Rows(0)

    Dim sw_setdev As New Schema.SwitchSync_EWSD_SetDevice
    Dim dtSwitchSync_EWSD_SetDevice As DataTable = ds.Tables(sw_setdev.TableName)
    Dim drSwitchSync_EWSD_SetDevice As DataRow = dtSwitchSync_EWSD_SetDevice.Rows(0)

    Dim guidSwitchSync_EWSD_SetDevice_Record As Guid = drSwitchSync_EWSD_SetDevice.Item(sw_setdev.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.GUID))
    Dim dataSyncStatus As DataSync.SwitchDataStatus = drSwitchSync_EWSD_SetDevice.Item(sw_setdev.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.DataSyncStatus))
    Dim switchGUID As Guid = drSwitchSync_EWSD_SetDevice.Item(sw_setdev.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID))

    Dim syncType As Byte = Schema.DataSync.EWSDSyncType.Set_Device_Sync
    Dim switchType As Byte = DTO.Table.Switch.SwitchType.EWSD

    p_modelState.HashTable("switchType") = switchType

    ' Only when skipping the count, the view row's NumberPlanListing_GUID is replaced with the
    ' set device's SetMainGuid before the update.
    If skipOutOfSyncLogCount Then
      dr.Item(sw_nspl.Fn(SwitchSyncNSetDeviceList.Fields.NumberPlanListingGUID)) = drSwitchSync_EWSD_SetDevice.Item(sw_setdev.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.SetMainGuid))
    End If
    Do_SetDeviceUpdateRecord_MultiTablesView(dtSwitchSyncNSetDeviceList, directoryExtension, portSearchKey, dataSyncStatus)

    ' The sync record is marked as data-same only after the multi-table update has run.
    UpdateSwitchSync_EWSD_SetDevice_GUID_DataSame(guidSwitchSync_EWSD_SetDevice_Record)

    p_modelState.HashTable("SyncType") = syncType
    p_modelState.HashTable("SwitchGUID") = switchGUID

    ' Do_AddToImportLog reads SyncType, SwitchGUID, switchType and DataTable from the hash
    ' table, so they are set first.
    p_modelState.HashTable("DataTable") = dtSwitchSyncNSetDeviceList
    Do_AddToImportLog(p_modelState)

    If skipOutOfSyncLogCount = False Then

      ' The out-of-sync count is read before any MODRECS rows are deleted.
      Dim outOfSyncCount As Integer = GetOutOfSyncCount(switchGUID, syncType)
      ' A missing "ReturnValue" converts to False.
      Dim reInstate As Boolean = p_modelState.HashTable("ReturnValue")
      If reInstate Then

        ' MODRECS must exist when reinstating. Each of its rows is deleted.
        Dim dt As DataTable = ds.Tables("MODRECS")
        Dim intModCount As Integer = dt.Rows.Count

        Dim nextSwitchSync_EWSD_SetDevice_GUID As Guid
        For Each intButtonRow As DataRow In dt.Rows
          nextSwitchSync_EWSD_SetDevice_GUID = intButtonRow.Item(sw_setdev.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.GUID))
          DeleteSwitchSync_EWSD_SetDevice_GUID(nextSwitchSync_EWSD_SetDevice_GUID)
        Next
        ' For example, 10 out of sync with 3 MODRECS rows gives 10 - 1 - 3 = 6.
        p_modelState.HashTable("OutofSyncCount") = outOfSyncCount - 1 - intModCount
      Else
        p_modelState.HashTable("OutofSyncCount") = outOfSyncCount - 1
      End If

      p_modelState.HashTable("StatusCode") = DTO.Table.SwitchRequest.ProcessStatus.Completed
      ' An unset field compares equal to "" in Visual Basic, so it also gives "Manual".
      If m_FeatureInfo = "" Then
        p_modelState.HashTable("RequestDetails") = "Manual"
      Else
        p_modelState.HashTable("RequestDetails") = "Manual: IMPORTANT! Notify Cairs Administrator of new feature codes added from Switch into Cairs. " & m_FeatureInfo
      End If
      ' Each save gets a new request id.
      p_modelState.HashTable("RequestId") = Guid.NewGuid()
      Do_SaveDumpInfoToSwitchSyncLog_EWSD(p_modelState)

    End If

  End Sub

#End Region

End Class
