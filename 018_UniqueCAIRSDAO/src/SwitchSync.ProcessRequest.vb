' Routes switch-synchronisation requests to handler routines according to the action key in the
' model state. Before routing, it stores the caller's privileges on both this class and its DAO
' base. Handlers return results by writing into the model state's hash table under keys such as
' "DataSet", "DataTable" and "IsTrue". An unrecognised key raises an exception, and any key that
' completes without error then passes through saved-search management. Friend overloads let other
' code supply privileges directly and reach the same private handlers without going through the
' dispatcher.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Switch
Imports Unique.Framework.Security.Model
Imports Unique.Utilities.Search

Partial Public Class SwitchSync : Implements IDAOHandler

  ''' <summary>
  ''' Privileges must be assigned before the Select, because handlers such as
  ''' Do_CheckProfileSwitchAssociations read m_UserPrivs. The same object is also given to _daoBase
  ''' so that its calls run under the same user.
  ''' </summary>
  Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
    m_UserPrivs = p_privileges
    _daoBase.m_UserPrivs = m_UserPrivs

    Select Case p_modelState.ActionKey
      Case "SwitchSync.LIST"
        Do_List(p_modelState)
      Case "SwitchSync.SELECT.CHECKPROFILESWITCHASSOCIATIONS"
        Do_CheckProfileSwitchAssociations(p_modelState)
      Case "SwitchSync.SELECT.GETSYNCREQUESTS"
        Do_GetSyncRequests(p_modelState)
      Case "SwitchSync.UPDATE.CHECKORSAVESYNCRUNTIMES"
        Do_CheckORSaveSyncRunTimes(p_modelState)
      Case "SwitchSync.SELECT.GETSWITCHTYPE"
        Do_GetSwitchType(p_modelState)
      Case "SwitchSync.UPDATE.SAVEREQUESTIDTOSWITCHSYNCLOG_EWSD"
        Do_SaveRequestIDToSwitchSyncLog_EWSD(p_modelState)
      Case "SwitchSync.UPDATE.SAVEOPTIONALPARAMETERSTOSWITCHSYNCLOG_EWSD"
        Do_SaveOptionalParametersToSyncLog_EWSD(p_modelState)
      Case "SwitchSync.SELECT.VERIFYNUMBERPLAN"
        Do_VerifyNumberPlan(p_modelState)
      Case "SwitchSync.UPDATE.CREATEMISSINGSYNCSCHEDULETYPES"
        Do_CreateMissingSyncScheduleTypes(p_modelState)
      Case "SwitchSync.SELECT.DISPLAYCAIRSANDSWITCHSYNC"
        Do_DisplayCairsandSwitchSync(p_modelState)
      Case "SwitchSync.SELECT.FINDSUPPLEMENTALDATA"
        Do_FindSupplementalData(p_modelState)
      Case "SwitchSync.LIST.RECREATETYPETEMPLATEDROPDOWN"
        Do_RecreateTypeTemplateDropDown(p_modelState)
      Case "SwitchSync.LIST.RECREATETEMPLATEDROPDOWN"
        Do_RecreateTemplateDropDown(p_modelState)
      Case "SwitchSync.SELECT.VERIFYDIRECTORYASSIGNMENT"
        Do_VerifyDirectoryAssignement(p_modelState)
      Case "SwitchSync.LIST.EWSDSETDEVICEOUTOFSYNC"
        Do_EWSD_LoadSetDevice_OutOfSync(p_modelState)
      Case "SwitchSync.LIST.EWSDSETDEVICEINSYNC"
        Do_EWSD_LoadSetDevice_InSync(p_modelState)
      Case "SwitchSync.UPDATE.EWSDPERFORMSETDEVICESYNC"
        Do_EWSD_PerformSetDeviceSync(p_modelState)
      Case "SwitchSync.UPDATE.EWSDCHECKSETDEVICESYNC"
        Do_EWSD_CheckSetDeviceRecord(p_modelState)
      Case "SwitchSync.UPDATE.EWSDSETDEVICEUPDATERECORD"
        ' False is the only value this dispatcher passes as the second argument of
        ' Do_EWSD_SetDeviceUpdateRecord.
        Do_EWSD_SetDeviceUpdateRecord(p_modelState, False)
      Case "SwitchSync.UPDATE.EWSDSETDEVICEUPDATEMULTIPLERECORDS"
        Do_EWSD_SetDeviceUpdateMultipleRecords(p_modelState)
      Case "SwitchSync.UPDATE.EWSDREMOTEDNUPDATERECORD"
        Do_EWSD_RemoteDNUpdateRecord(p_modelState)
      Case "SwitchSync.UPDATE.DELETESET"
        Do_DeleteSet(p_modelState)
      Case "SwitchSync.UPDATE.DELETEBUTTONONSET"
        Do_DeleteButtononSet(p_modelState)
      Case "SwitchSync.SELECT.GETPOSSIBLEMATCHINGCAIRSRECFORSETSYNC"
        Do_EWSD_GetPossibleMatchingCairsRecForSetSync(p_modelState)
      Case "SwitchSync.SELECT.GETPOSSIBLEMATCHINGSWITCHRECFORSETSYNC"
        Do_EWSD_GetPossibleMatchingSwitchRecForSetSync(p_modelState)
      Case "SwitchSync.SELECT.FINDPOSSIBLEMATCHINGCAIRSRECFORSETSYNC"
        Do_EWSD_FindPossibleMatchingCairsRecForSetSync(p_modelState)
      Case "SwitchSync.SELECT.FINDPOSSIBLEMATCHINGSWITCHRECFORSETSYNC"
        Do_EWSD_FindPossibleMatchingSwitchRecForSetSync(p_modelState)
      Case "SwitchSync.LIST.EWSDPORTOUTOFSYNC"
        Do_EWSD_LoadPort_OutOfSync(p_modelState)
      Case "SwitchSync.LIST.EWSDPORTINSYNC"
        Do_EWSD_LoadPort_InSync(p_modelState)
      Case "SwitchSync.UPDATE.EWSDPERFORMPORTSYNC"
        Do_EWSD_PerformPortSync(p_modelState)
      Case "SwitchSync.UPDATE.EWSDPORTUPDATERECORD"
        Do_EWSD_PortUpdateRecord(p_modelState)
      Case "SwitchSync.UPDATE.EWSDPORTUPDATEMULTIPLERECORDS"
        Do_EWSD_PortUpdateMutipleRecords(p_modelState)
      Case "SwitchSync.SELECT.GETPORTGROUP"
        Do_GetPortGroup(p_modelState)
      Case "SwitchSync.UPDATE.EWSDPORTDELETERECORDS"
        Do_EWSD_PortDeleteRecords(p_modelState)
      Case "SwitchSync.LIST.EWSDKEYFEATUREOUTOFSYNC"
        Do_EWSD_LoadKeyFeature_OutOfSync(p_modelState)
      Case "SwitchSync.LIST.EWSDKEYFEATUREINSYNC"
        Do_EWSD_LoadKeyFeature_InSync(p_modelState)
      Case "SwitchSync.UPDATE.EWSDPERFORMKEYFEATURESYNC"
        Do_EWSD_PerformKeyFeatureSync(p_modelState)
      Case "SwitchSync.UPDATE.EWSDKEYFEATUREUPDATERECORD"
        Do_EWSD_KeyFeatureUpdateRecord(p_modelState)
      Case "SwitchSync.UPDATE.EWSDKEYFEATUREUPDATEMULTIPLERECORDS"
        Do_EWSD_KeyFeatureUpdateMutipleRecords(p_modelState)
      Case "SwitchSync.UPDATE.EWSDEWSDDELETEKEYFEATURERECORDS"
        Do_EWSD_DeleteKeyFeatureRecords(p_modelState)
      Case "SwitchSync.UPDATE.EWSDFKMUPDATECURRENTSETS"
        UpdateCurrentSets(p_modelState)
      Case "SwitchSync.LIST.EWSDHUNTGROUPOUTOFSYNC"
        Do_EWSD_LoadHuntGroup_OutOfSync(p_modelState)
      Case "SwitchSync.LIST.EWSDHUNTGROUPINSYNC"
        Do_EWSD_LoadHuntGroup_InSync(p_modelState)
      Case "SwitchSync.UPDATE.EWSDPERFORMHUNTGROUPSYNC"
        Do_EWSD_PerformHuntGroupSync(p_modelState)
      Case "SwitchSync.UPDATE.EWSDHUNTGROUPUPDATERECORD"
        Do_EWSD_HuntGroupUpdateRecord(p_modelState)
      Case "SwitchSync.UPDATE.EWSDHUNTGROUPUPDATEMULTIPLERECORDS"
        Do_EWSD_HuntGroupUpdateMultipleRecords(p_modelState)
      Case "SwitchSync.UPDATE.EWSDHUNTGROUPDELETERECORD"
        Do_EWSD_HuntGroupDeleteRecord(p_modelState)
      Case "SwitchSync.UPDATE.EWSDTIMESYNC"
        Do_EWSD_TimeSync(p_modelState)
      Case "SwitchSync.UPDATE.CS2100PERFORMPORTSYNC"
        Do_CS2100_PerformPortSync(p_modelState)
      Case "SwitchSync.LIST.CS2100PORTOUTOFSYNC"
        Do_CS2100_LoadPort_OutOfSync(p_modelState)
      Case "SwitchSync.LIST.CS2100PORTINSYNC"
        Do_CS2100_LoadPort_InSync(p_modelState)
      Case "SwitchSync.UPDATE.CS2100PORTUPDATERECORD"
        Do_CS2100_PortUpdateRecord(p_modelState)
      Case "SwitchSync.UPDATE.CS2100PORTUPDATEMULTIPLERECORDS"
        Do_CS2100_PortUpdateMutipleRecords(p_modelState)
      Case "SwitchSync.UPDATE.CS2100PORTDELETERECORDS"
        Do_CS2100_PortDeleteRecords(p_modelState)
      ' These keys match cases with no body, so they finish without any work and without the
      ' invalid-action exception, then still reach ManageSavedSearches below.
      Case "SwitchSync.UPDATE.AVAYAPERFORMPORTSYNC"
      Case "SwitchSync.LIST.AVAYAPORTOUTOFSYNC"
      Case "SwitchSync.LIST.AVAYAPORTINSYNC"
      Case "SwitchSync.UPDATE.AVAYAPORTUPDATERECORD"
      Case "SwitchSync.UPDATE.AVAYAPORTUPDATEMULTIPLERECORDS"
      Case "SwitchSync.UPDATE.CHECKREQUESTSTATUS"
        Do_CheckRequestStatus(p_modelState)
      Case "SwitchSync.UPDATE.SWITCHSYNCLOG_EWSD"
        Do_ListSwitchSyncLog_EWSD(p_modelState)
      Case "SwitchSync.UPDATE.IMPORTLOG"
        Do_ListImportLog(p_modelState)
      Case "SwitchSync.SELECT.LOGDELETEDATE"
        Do_LogDeleteDate(p_modelState)
      Case "SwitchSync.SELECT.SyncFromExistingReport"
        Do_SyncFromExistingFile(p_modelState)
      Case "SwitchSync.SELECT.GetCairsSwitchPrefix"
        Do_GetCairsSwitchPrefix(p_modelState)
      Case Else
        ' The resource message is formatted with the unmatched action key. Because the exception
        ' leaves the method, ManageSavedSearches is not reached.
        Throw New Utilities.UniqueException(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
    End Select
    ' Runs only after a handler has returned normally. An exception from any handler, or from the
    ' Case Else, skips it.
    _daoBase.ManageSavedSearches(p_modelState)
  End Sub

#Region "Do_Methods"

  ''' <summary>
  ''' Builds the privilege-filtered display data for "SwitchSync.List" and stores it through the
  ''' indexer. The indexer replaces an existing "DataSet" entry instead of failing.
  ''' </summary>
  Private Sub Do_List(ByVal p_modelState As Utilities.ModelState)
    Dim displayHelper As New DisplayBuilderHelper

    ' The sort clause is "ORDER BY " followed by the ToString text of the Switch_Name field
    ' member. The two Nothing arguments leave the helper's other optional inputs unset.
    Dim switchSyncData As DataSet = displayHelper.BuildDisplayDataByUserPrivileges("SwitchSync.List", m_UserPrivs, String.Concat("ORDER BY ", Schema.Switch.Fields.Switch_Name.ToString), Nothing, Nothing)
    p_modelState.HashTable("DataSet") = switchSyncData
  End Sub

  ''' <summary>
  ''' Sets "IsTrue" to whether the user can reach the requested switch. System administrators always
  ''' pass. Any other user passes only if some profile in their ProfileList has an association row
  ''' whose SwitchGUID equals the requested one.
  ''' </summary>
  Private Sub Do_CheckProfileSwitchAssociations(ByVal p_modelState As Utilities.ModelState)
    Dim userProfile As New UserProfileAssociation
    ' This instance is only used to resolve the SwitchGUID column name through Fn.
    Dim profileSwitch As New ProfileSwitchAssociation

    Dim switchGUID As Guid = p_modelState.HashTable("SwitchGUID")
    Dim compareSwitchGUID As Guid
    Dim profileSwitchAssociations As DataTable
    Dim row As DataRow
    Dim profileSwitchGUID As Guid
    ' Starts as False, so a non-administrator with no profiles, or with no matching rows, gets
    ' False.
    Dim checkFlag As Boolean

    If m_UserPrivs.IsSystemAdministrator Then
      checkFlag = True
    Else
      For Each profilePrivilege As ProfilePrivileges In m_UserPrivs.ProfileList
        ' Each profile's associations are fetched separately, one query per profile, until a match
        ' is found.
        profileSwitchAssociations = CheckProfileSwitchAssociations(profilePrivilege.ProfileGUID)
        For Each row In profileSwitchAssociations.Rows
          profileSwitchGUID = row(profileSwitch.Fn(ProfileSwitchAssociation.Fields.SwitchGUID, False))

          If switchGUID = profileSwitchGUID Then
            checkFlag = True
            ' This exits only the row loop. For example, if the match is the third row of the
            ' second profile, this leaves the rows, and the checkFlag test below then stops the
            ' profile loop, so no further profiles are queried.
            Exit For
          End If
        Next
        If checkFlag Then
          Exit For
        End If
      Next profilePrivilege
    End If
    ' Add fails if "IsTrue" is already in the table, unlike the indexer assignment used in
    ' Do_List.
    p_modelState.HashTable.Add("IsTrue", checkFlag)
  End Sub

  ''' <summary>
  ''' Entry point for callers outside ProcessRequest. Only m_UserPrivs is set here.
  ''' _daoBase.m_UserPrivs keeps whatever it held before, and saved-search management does not run.
  ''' </summary>
  Friend Sub Do_GetSyncRequests(ByVal modState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges)
    m_UserPrivs = userPrivileges
    Do_GetSyncRequests(modState)
  End Sub

  Private Sub Do_GetSyncRequests(ByVal p_modelState As Utilities.ModelState)
    ' Add fails if the model state already holds a "DataTable" entry.
    Dim dt As DataTable = GetSyncRequestsSwitchSyncLog_EWSD()
    p_modelState.HashTable.Add("DataTable", dt)
  End Sub

  Friend Sub Do_CheckORSaveSyncRunTimes(ByVal modState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges)
    m_UserPrivs = userPrivileges
    Do_CheckORSaveSyncRunTimes(modState)
  End Sub

  ''' <summary>
  ''' CheckSyncRunTimes is always called, but its table is handed back only when the switch GUID is
  ''' empty. For example, with SwitchGUID equal to Guid.Empty and SyncType 2, the result lands under
  ''' "DataTable". With a real GUID the call still runs, and nothing is added to the model state.
  ''' </summary>
  Private Sub Do_CheckORSaveSyncRunTimes(ByVal p_modelState As Utilities.ModelState)
    ' A missing key yields Nothing, which Visual Basic converts to Guid.Empty, so it takes the
    ' same path as an explicit empty GUID.
    Dim switchGUID As Guid = p_modelState.HashTable("SwitchGUID")
    ' The stored value is converted to Byte, so a numeric value outside 0 to 255 raises an
    ' overflow during conversion.
    Dim syncType As Byte = p_modelState.HashTable("SyncType")
    Dim dt As DataTable = CheckSyncRunTimes(switchGUID, syncType)
    If switchGUID = Guid.Empty Then
      p_modelState.HashTable.Add("DataTable", dt)
    End If
  End Sub

#End Region

End Class
