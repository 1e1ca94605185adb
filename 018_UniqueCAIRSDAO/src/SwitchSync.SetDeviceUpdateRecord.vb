Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.DataSync
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Partial Public Class SwitchSync
    Implements IDAOHandler


    ''' <summary>
    ''' Syncs one set-device record. Only row 0 of dtCairsSetDevice is read, and that row is
    ''' updated in place (NumberPlanListing_GUID, and sometimes SetDevice_GUID) before the table
    ''' is passed to Do_SetDeviceUpdateRecord_DirectoryLine. Any validation failure throws
    ''' UniqueException and nothing is handed on.
    ''' </summary>
    Public Sub Do_SetDeviceUpdateRecord_MultiTablesView(ByVal dtCairsSetDevice As DataTable, _
                                                     Optional ByVal originalAssignedNumber As String = "", _
                                                     Optional ByVal originalAssignedPort As String = "", _
                                                     Optional ByVal status As SwitchDataStatus = Nothing)
        '03/19/10
        '03/21/10 - Modify this now to take a different CAIRS_SetDevice data table reocrd and populate.
        '09/21/10 - Interaction with STsync - for OSN records synch; need to check if the set device has been updated by STSync first.
        '07/01/13 - Sprint 3.7.3 - Modify this to accomodate individual parameters from GUI.
        Dim cairsSetDeviceView As New SwitchSyncNSetDeviceList
        With cairsSetDeviceView
            ' The table must hold at least one row; any further rows are ignored.
            Dim dRow As DataRow = dtCairsSetDevice.Rows(0)
            Dim FKMap As New FeatureKeyMap
            Dim SetTemplate As New SetTemplate
            'get ual parameters
            Dim switchGuid As Guid = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.SwitchGUID))
            Dim directoryNumberGUID As Guid = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.DirectoryNumber_GUID))
            Dim port As String = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.Port))
            Dim directoryNumber As String = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.Directory_Number))
            Dim setDeviceGUID As Guid
            Dim settypeFKMapNames As String = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.SETTYPE_FEATUREKEYMAP_NAME))
            Dim setTypeGUID As Guid = GuidHelper.ObjectToGuid(dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.SetTypeGUID)))
            Dim setTemplateGUID As Guid = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.SetTemplateGUID)) 'Sprint 3.7.3
            Dim lineClassCodeCode As String = Trim(StringManip.ObjectToCStr(dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.LINECLASSCODECODE))))
            Dim sharedDN As Byte = 0
            ' A null SHAREDDN counts as 0, so an EKTS line class with no shared-DN value is
            ' treated as an EKTS SDN.
            If Not dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.SHAREDDN)) Is DBNull.Value Then
                sharedDN = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.SHAREDDN))
            End If
            Dim directoryNumberIndex As Byte = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.DIRECTORYNUMBERINDEX))
            Dim featureKeyMapName As String = dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.FEATUREKEYMAP_NAME))
            Dim lineClassCodeGUID As Guid = GuidHelper.ObjectToGuid(dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.LineClassCodeGUID)))
            Dim originalLccGUID As Guid = GuidHelper.ObjectToGuid(dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.ORIGINAL_LINECLASSCODE_GUID)))
            Dim dialPlanDN_GUID As Guid = GuidHelper.ObjectToGuid(dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.DialPlanDN_GUID)))
            Dim dialPlanDN_GUID2 As Guid = GuidHelper.ObjectToGuid(dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.DIALPLANDN_GUID2)))
            Dim osnTeamGUID As Guid = GuidHelper.ObjectToGuid(dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.OSNTeam_GUID)))
            Dim switchOsnTeamGUID As Guid = GuidHelper.ObjectToGuid(dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.SwitchOSNTeam_GUID)))
            'built parameters
            Dim isEktsSDN As Boolean = False
            Dim CAIRS_NumberPlanGUID As Guid
            'get CAIRS_NumberPlanGUID
            Dim dNumberPlanDbl As New Common.Schema.NumberPlanListing
            ' The exact number-plan lookup is tried first, then the switch-wide one. The
            ' fallback reads Rows(0) without a count check, so the number must exist in one of
            ' the two listings.
            Dim dt1 As DataTable = GetNumberPlanListing_SwitchGUID_DirectoryNumber(switchGuid, directoryNumber)
            If dt1.Rows.Count > 0 Then
                Dim CAIRS_NumberPlanDbl As DataRow = dt1.Rows(0)
                CAIRS_NumberPlanGUID = CAIRS_NumberPlanDbl.Item(dNumberPlanDbl.Fn(Common.Schema.NumberPlanListing.Fields.GUID))
            Else
                dt1 = GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(switchGuid, directoryNumber)
                Dim CAIRS_NumberPlanDbl As DataRow = dt1.Rows(0)
                CAIRS_NumberPlanGUID = CAIRS_NumberPlanDbl.Item(dNumberPlanDbl.Fn(Common.Schema.NumberPlanListing.Fields.GUID))
            End If
            ' This is written back so the directory-line update sees the resolved number-plan
            ' entry.
            dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.NumberPlanListingGUID)) = CAIRS_NumberPlanGUID
            'get Switch_Name
            Dim cairsSwitchDbl As New Common.Schema.Switch
            Dim dt2 As DataTable = GetSwitch_GUID(switchGuid)
            ' The switch must exist; its name is only used in error messages.
            Dim switchDbl As DataRow = dt2.Rows(0)
            Dim switchName As String = switchDbl.Item(cairsSwitchDbl.Fn(Common.Schema.Switch.Fields.Switch_Name))
            'Check featureKeyMapName exists on switch
            If featureKeyMapName <> "" Then
                Dim dt As DataTable = GetFeatureKeyMap_switchGUIDandFKMName(switchGuid, featureKeyMapName)
                If dt.Rows.Count = 0 Then
                    Throw New UniqueException("Cannot assign Feature Key Map Name: " & featureKeyMapName & "; Value must be added in Switches for Switch: " & switchName & ", before this data can be synched")
                End If
            End If
            'get setType_GUID
            If setTypeGUID = Guid.Empty Then setTypeGUID = GetSetTypeFromSetTemplate(setTemplateGUID) 'S3.7.3
            ' isEktsSDN is true only for line class code "EKTS" with SHAREDDN 0 or null, and
            ' it is passed on to the directory-line update.
            Dim cSetType As New Common.Schema.SetType
            Dim dtSetType As DataTable = GetSetType_GUID(setTypeGUID)
            'check isEktsSDN
            If lineClassCodeCode = "EKTS" And sharedDN = 0 Then isEktsSDN = True
            'check LineClassCode exists on Switch
            'handles case where original LCC, that was synched from the Switch to CAIRS and THEN to a Set Profile
            'later gets deleted from the Switch before the STSync to CAIRS happens
            'This way, CAIRS cannot validate it against the set type so we check it remains in tact.
            If lineClassCodeGUID <> Guid.Empty Then
                ' Both the current and the original line class code must still exist, each
                ' checked separately.
                CheckSwitchLineClassCode_LccGUID(lineClassCodeGUID, switchName)
            End If
            'check original lineClassCodeGUID
            'handles case where original LCC, that was synched from the Switch to CAIRS and THEN to a Set Profile
            'later gets deleted from the Switch Before the set profile update reaches the Switch.
            'This way, Switch will be updated with a LCC that does not exist 
            If originalLccGUID <> Guid.Empty Then CheckSwitchLineClassCode_LccGUID(originalLccGUID, switchName)
            If dtSetType.Rows.Count > 0 Then
                Dim dSetType As DataRow = dtSetType.Rows(0)
                Dim numberOfLines As Byte = dSetType.Item(cSetType.Fn(Common.Schema.SetType.Fields.NumberOfLines))
                ' NumberOfLines is a Byte, so this compares against 0; a set type with zero
                ' lines skips the speed-dial check.
                If numberOfLines <> Nothing Then
                    'check if sdn feature is defined on set type and exists on switch
                    If settypeFKMapNames <> "" Then
                        ' This is a comma-separated list. Only entries containing SHSPD8 or
                        ' SHSPD30 and a hyphen reference a shared speed-dial number.
                        Dim listOfFeatureName() As String = settypeFKMapNames.Split(","c)
                        Dim SDNsNSD As String = ""
                        Dim featureName As String = ""
                        For i As Integer = 0 To UBound(listOfFeatureName)
                            SDNsNSD = ""
                            featureName = listOfFeatureName(i)
                            If InStr(featureName, "SHSPD8") > 0 OrElse InStr(featureName, "SHSPD30") > 0 Then
                                Dim n As Integer = InStr(featureName, "-")
                                If n > 0 Then
                                    ' Text after the first hyphen is the number, and text
                                    ' before it is the feature name. The number is then cut to
                                    ' the last Len(directoryNumber) characters. For example,
                                    ' directoryNumber "4321" with suffix "P14567" gives Mid(…,
                                    ' 6-4+1) = "4567". The suffix must be at least as long as
                                    ' directoryNumber.
                                    SDNsNSD = Mid(featureName, n + 1)
                                    featureName = Left(featureName, n - 1)
                                    'strip off privacy code
                                    'E06-hotlinePriv1 -> hotlinePriv1
                                    SDNsNSD = Mid(SDNsNSD, Len(SDNsNSD) - Len(directoryNumber) + 1)
                                    ' This uses the same two-step lookup as the main number.
                                    ' If neither listing has it, the sync stops.
                                    Dim dtptSDNsNSD As DataTable = GetNumberPlanListing_SwitchGUID_DirectoryNumber(switchGuid, SDNsNSD)
                                    If dtptSDNsNSD.Rows.Count = 0 Then
                                        dtptSDNsNSD = GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(switchGuid, SDNsNSD)
                                        If dtptSDNsNSD.Rows.Count = 0 Then
                                            Throw New UniqueException("Cannot assign Feature: " & featureName & "; Referenced shared speed dial number: " & SDNsNSD & ", must exist on a dial plan for this switch.")
                                        End If
                                    End If
                                    Dim dSDNsNSD2 As DataRow = dtptSDNsNSD.Rows(0)
                                    Dim lGUID As Guid = dSDNsNSD2.Item(dNumberPlanDbl.Fn(Common.Schema.NumberPlanListing.Fields.GUID))
                                    ' A referenced speed-dial number must also be assigned to
                                    ' a directory line, not just listed.
                                    Dim dtpt As DataTable = GetDirectoryLine_NumberPlanListingGUID(lGUID)
                                    If dtpt.Rows.Count = 0 Then
                                        Throw New UniqueException("Cannot assign Feature: " & featureName & "; Referenced shared speed dial number: " & SDNsNSD & ", not assigned on this switch.")
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Else
                Throw New UniqueException("Set Type no longer exists in the database.")
            End If
            Dim dt3 As DataTable
            ' When the number is being changed, the directory line is found from the old
            ' number. The same two-step lookup applies, and the old number must exist.
            If originalAssignedNumber = "" Then
                dt3 = GetDirectoryLine_NumberPlanListingGUID(CAIRS_NumberPlanGUID)
            Else
                'get Line_GUID
                Dim cairsNumberPlanGuid As Guid
                dt1 = GetNumberPlanListing_SwitchGUID_DirectoryNumber(switchGuid, originalAssignedNumber)
                If dt1.Rows.Count > 0 Then
                    Dim numberPlanDbl As DataRow = dt1.Rows(0)
                    cairsNumberPlanGuid = numberPlanDbl.Item(dNumberPlanDbl.Fn(Common.Schema.NumberPlanListing.Fields.GUID))
                Else
                    dt1 = GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(switchGuid, originalAssignedNumber)
                    Dim numberPlanDbl As DataRow = dt1.Rows(0)
                    cairsNumberPlanGuid = numberPlanDbl.Item(dNumberPlanDbl.Fn(Common.Schema.NumberPlanListing.Fields.GUID))
                End If
                dt3 = GetDirectoryLine_NumberPlanListingGUID(cairsNumberPlanGuid)
            End If
            Dim cairsDirectoryLineDbl As New Common.Schema.DirectoryLine
            If dt3.Rows.Count > 0 Then
                ' Only indices above 1 search for an existing set device; otherwise the row's
                ' SetDevice_GUID is left as supplied.
                If directoryNumberIndex > 1 Then
                    For Each aarow As DataRow In dt3.Rows
                        Dim directoryLineGUID As Guid = aarow.Item(cairsDirectoryLineDbl.Fn(Common.Schema.DirectoryLine.Fields.GUID))
                        Dim dtSetDevice As DataTable = GetSwitchSyncNSetDeviceList_DirGUID(directoryLineGUID)
                        If dtSetDevice.Rows.Count > 0 Then
                            ' The first other directory line on this number that already has a
                            ' set-device record supplies the SetDevice_GUID. The row's
                            ' DirectoryLine_GUID must hold a Guid for this cast.
                            If CType(dRow(.Fn(SwitchSyncNSetDeviceList.Fields.DirectoryLineGUID)), Guid) <> CType(aarow(cairsDirectoryLineDbl.Fn(Common.Schema.DirectoryLine.Fields.GUID)), Guid) Then
                                'I had to add this check because when the pilot was run (Nov 2010) and
                                'one of the nodes was brought to service, its offices were moved to a backup switches.
                                'then the capability in CAIRS was used as necessary to keep both nodes in sync.
                                'if failed with a duplicate SDN on the backup switch and I traced it back here.
                                'it occurred when the Set Device already exists, and we try to assign the SDN to a new FKM position.
                                'as a result this report was displaying an erroneous Set Device_Guid (the new one)
                                'instead of the order existing one.
                                setDeviceGUID = GuidHelper.ObjectToGuid(aarow(cairsDirectoryLineDbl.Fn(Common.Schema.DirectoryLine.Fields.SetDevice_GUID)), aarow(cairsDirectoryLineDbl.Fn(Common.Schema.DirectoryLine.Fields.GUID)))
                                dRow.Item(.Fn(SwitchSyncNSetDeviceList.Fields.SetDevice_GUID)) = setDeviceGUID
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                setDeviceGUID = Guid.Empty
            End If
            ' The updated DataTable is passed on, not the view object.
            Do_SetDeviceUpdateRecord_DirectoryLine(dtCairsSetDevice, isEktsSDN, originalAssignedPort, status)
        End With
    End Sub

    ''' <summary>
    ''' Throws unless a switch line class code row exists for lccGUID. The lookup is by GUID
    ''' alone, and switch_Name only feeds the message.
    ''' </summary>
    Public Sub CheckSwitchLineClassCode_LccGUID(ByVal lccGUID As Guid, ByVal switch_Name As String)
        'check if lccGUID exists on switch.  Rule: If the LCC exists in the Switch Table then it has to be on the Switch.
        Dim dLccGUID As New SwitchLineClassCode
        Dim SwitchLineClassCodeGUIDTable As DataTable = GetSwitchLineClassCode_LCCGUID(lccGUID)
        If SwitchLineClassCodeGUIDTable.Rows.Count = 0 Then
            Throw New UniqueException("Cannot assign Line Class Code; Value must be added in Switches for Switch: " & switch_Name & ", before this data can be synched")
        End If
    End Sub

End Class
