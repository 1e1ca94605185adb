' Merges one switch-side set-device row into the set tables: SetMain, SetButton, Assignment,
' BilledAssignment, DirectoryLineProperties and DirectoryLine. It reads every value from the first
' row of the incoming table and works out which SetMain the row belongs to. It then branches on
' two things: whether that SetMain already exists, and which button number the row carries. Button
' 0 and button 1 rewrite the set's primary properties. Higher buttons attach or repair a line
' button. A missing set is built from scratch. Every path ends in
' SetDeviceAdd_NotSameButtonNumberAssigned, which receives the button GUID, properties GUID,
' flags, timestamp and billing GUID chosen along the way.
Option Explicit On
Imports Unique.CAIRS.Common.Schema.DataSync
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.DTO.Table.SetTypeButton
Imports Unique.CAIRS.Common.Schema.View

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region "Private Subroutines"

    ''' <summary>
    ''' Only Rows(0) of dtCairsSetDevice is used, so the caller must pass a table with at least one
    ''' row. When status is ModifyRec and the button is 0 or 1, any stored SetMain is ignored and a
    ''' new one is built.
    ''' </summary>
    Private Sub Do_SetDeviceUpdateRecord_DirectoryLine(ByVal dtCairsSetDevice As DataTable, ByVal isHybridDigital As Boolean, ByVal originalAssignedPort As String, Optional status As SwitchDataStatus = Nothing)
        Dim dsSetDevice As New Common.Schema.View.SwitchSyncNSetDeviceList

        ' Columns read straight into a Guid, String or Byte must hold values of a convertible
        ' type. The columns wrapped in GuidHelper.ObjectToGuid are compared with Guid.Empty
        ' further down, and that comparison is how the code treats them as absent.
        Dim drSetDevice As DataRow = dtCairsSetDevice.Rows(0)
        Dim NPListingGUID As Guid = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.Number_Guid))
        Dim DevGUID As Guid = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.Device_Guid))
        Dim switchGuid As Guid = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.SwitchGUID))
        Dim DevName As String = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.Device_Name))
        Dim DirNum As String = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.Directory_Number))
        ' SwitchGUID2 is written onto an existing directory line only when it is not Guid.Empty.
        Dim SwitchGUID2 As Guid = GuidHelper.ObjectToGuid(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.Switch_Guid2)))
        Dim SetTypeTemplate As Guid = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.SetTypeGUID))
        ' The set type is derived from the set template GUID, and only the new-set branch stores
        ' it on SetMain.
        Dim SetTypeID As Guid = GetSetTypeFromSetTemplate(SetTypeTemplate)
        Dim ManualInstrument As String = Trim(StringManip.ObjectToCStr(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.ManualInstruments))))
        ' The button number drives nearly every branch below. It is a Byte, so a stored value
        ' outside 0–255 throws on conversion.
        Dim ButtonNum As Byte = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.Button_Number))
        Dim SwitchFeatureGroupName As String = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.SwitchFeatureGroupName))
        Dim FeatureKeyTemplateName As String = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.FeatureKeyMapName))
        Dim AnnexGUID As Guid = GuidHelper.ObjectToGuid(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.AnnexGUID)))
        Dim TAG As Guid = GuidHelper.ObjectToGuid(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.TAG_Guid)))
        Dim LanguageID As Guid = GuidHelper.ObjectToGuid(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.Language_Guid)))
        Dim CustomTextID As Guid = GuidHelper.ObjectToGuid(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.CustomText_Guid)))
        Dim UnitType_GUID As Guid = GuidHelper.ObjectToGuid(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.UnitType_GUID)))
        Dim UnitTypeName As Guid = GuidHelper.ObjectToGuid(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.UnitType_Name)))
        Dim DEVICEPIM As String = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.DEVICEPIM))
        Dim Progammable_Button As String = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.ProgrammableButtons))
        Dim ManualInstrumentText As String = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.ManualInstrumentText))
        ' A profile digit value that cannot be converted becomes 0 instead of throwing.
        Dim ProfileDigits As Integer = ConvHelper.TryInteger(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.ProfileDigit)), 0)
        Dim PIMStringUsed As String = drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.PIMStringUsed))
        Dim cardType As Common.Schema.PortDetail.CardType = Nothing
        Dim cardLKP As Guid
        ' GetCardType fills cardType and cardLKP through its arguments. cardLKP is then written as
        ' the PortGUID of new properties rows and as the DeviceGuid of SetMain. cardType decides
        ' whether a non-primary button may start a new set.
        Call GetCardType(switchGuid, DevName, cardType, cardLKP)

        ' When the incoming row already names its SetMain, no search is made.
        Dim SetMainGUID As Guid = GuidHelper.ObjectToGuid(drSetDevice.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.SetMain_Guid)))

        ' Without a SetMain GUID, the set is searched for among existing set devices on the same
        ' switch.
        If SetMainGUID = Guid.Empty Then
#Region "Find SetMain by number"
            Dim dtCairsSetDeviceList As DataTable

            ' The search key depends on the row. For example, ButtonNum 3 searches by port name
            ' only. ButtonNum 1 with DevName "" also searches by port name. ButtonNum 1 with a
            ' DevName searches by directory number plus port name.
            If ButtonNum > 1 Then
                dtCairsSetDeviceList = GetSetDeviceList_SwitchGUID_PortName(switchGuid, DevName)
            Else
                If DevName = "" Then
                    dtCairsSetDeviceList = GetSetDeviceList_SwitchGUID_PortName(switchGuid, DevName)
                Else
                    dtCairsSetDeviceList = GetSetDeviceList_SwitchGUID_DirectoryNumber_PortName(switchGuid, DirNum, DevName)
                End If

            End If

            ' If the search finds nothing, SetMainGUID stays Guid.Empty and the lookup below is
            ' made with that value.
            If dtCairsSetDeviceList.Rows.Count > 0 Then
                Dim drSetDeviceList As DataRow = dtCairsSetDeviceList.Rows(0)
                SetMainGUID = drSetDeviceList.Item(dsSetDevice.Fn(SwitchSyncNSetDeviceList.Fields.SetMain_Guid))
            End If
#End Region
        End If 'SetGUID = Guid.Empty

        ' The number of rows in dtDevice chooses between updating an existing set and creating a
        ' new one.
        Dim dtDevice As DataTable = GetSetMain_GUID(SetMainGUID)
        ' Clearing the loaded rows sends a ModifyRec of button 0 or 1 into the new-set branch. For
        ' example, ModifyRec with ButtonNum 1 always builds a fresh SetMain with a new GUID.
        ' ModifyRec with ButtonNum 0 reaches the card-type check there and throws unless the card
        ' is StandardWS.
        If status = SwitchDataStatus.ModifyRec And ButtonNum < 2 Then
            dtDevice.Clear()
        End If


        Dim nSetMain As New Common.Schema.SetMain
        Dim nSetButton As New Common.Schema.SetButton
        Dim ButtonGuid As Guid
        Dim nKeyMap As New Common.Schema.FeatureKeyMap
        Dim FKM_GUID As Guid
        Dim dtDevNumPlist As DataTable

        ' The feature key map is resolved once and used later by button 1 and by new sets.
        If FeatureKeyTemplateName <> "" Then
            Dim dtFKMaster As DataTable = GetFeatureKeyMap_switchGUIDandFKMName(switchGuid, FeatureKeyTemplateName)
            ' Rows(0) throws if the switch has no feature key map with this name, so a named
            ' template must already exist.
            Dim drFKMaster As DataRow = dtFKMaster.Rows(0)
            FKM_GUID = drFKMaster.Item(nKeyMap.Fn(Common.Schema.FeatureKeyMap.Fields.GUID))
        End If

        Dim nNumPlist As New Common.Schema.DirectoryLine
        Dim nNumPProp As New Common.Schema.DirectoryLineProperties
        Dim PropertyGUID As Guid
        Dim AnyButtonNumberMatched As Boolean
        Dim MakeButtonString As Boolean
        ' The time is captured once, so the billed assignment's Effective value and the final call
        ' share the same timestamp.
        Dim _now As DateTime = Now

        ' A billed assignment row is filled only in the new-set branch. In every other path
        ' BilledGuid stays Guid.Empty when it is passed on at the end.
        Dim dtBilledAssignment As DataTable = GetBilledAssignment_Blank()
        Dim drBilledAssign As DataRow
        Dim nBilledAssignent As New Common.Schema.BilledAssignment
        Dim BilledGuid As Guid
        Dim dsSetButtonFeature As DataTable = Nothing
        ' This flag is set when a missing primary properties row had to be recreated. It then
        ' forces both flags handed to the final call to False.
        Dim IsNeedToInvalidateMLHGroupRec = False
        'Starting Point to fix duplicate record or empty record issue.
        If dtDevice.Rows.Count > 0 Then 'existing button 1
            Dim drSetMain As DataRow = dtDevice.Rows(0)
            SetMainGUID = drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.GUID))
            Dim dtSetButton As DataTable = GetSetButton_SetGUID(SetMainGUID)
            Dim createNewButtonRecord = False
            If dtSetButton.Rows.Count > 0 Then
                ' The loop stops at the first button that has a directory line.
                ' createNewButtonRecord stays True only when every button lacks one.
                For Each drSetButton As DataRow In dtSetButton.Rows
                    ButtonGuid = drSetButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.GUID))
                    dtDevNumPlist = GetDirectoryLine_SetButtonGUID(ButtonGuid)

                    If dtDevNumPlist.Rows.Count > 0 Then   'check if directoryLine exist which mean that both setbutton and directory line records are good.
                        createNewButtonRecord = False
                        Exit For
                    Else
                        createNewButtonRecord = True
                    End If
                Next
            End If

            ' A replacement line button is added when the set has no buttons, or when none of its
            ' buttons has a directory line. The table keeps any old rows, so Rows(0) below can
            ' still be an old button.
            If dtSetButton.Rows.Count = 0 OrElse createNewButtonRecord Then  'create new setbutton record and directory record if set button record is missing or Set Button is bad
                Dim drSetButton2 As DataRow = dtSetButton.NewRow
                ButtonGuid = Guid.NewGuid
                drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.GUID)) = ButtonGuid
                drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.SetGUID)) = SetMainGUID
                drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number)) = ButtonNum
                drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Type)) = ButtonType.Line
                ' VMGuid is stored as 0 here, the same as on every other new button row in this
                ' method.
                drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.VMGuid)) = 0
                dtSetButton.Rows.Add(drSetButton2)
                UpdateSetButtonTable(dtSetButton)
                ' Every set needs an Assignment row, so one is created if the set has none.
                Dim dtSetAssignmentTable As DataTable = GetAssignment_SetGUID(SetMainGUID)
                If dtSetAssignmentTable.Rows.Count = 0 Then
                    Dim AssignmentGuid As Guid = Guid.NewGuid
                    Dim nAssignment As New Common.Schema.Assignment
                    Dim dr As DataRow = dtSetAssignmentTable.NewRow
                    dr.Item(nAssignment.Fn(Common.Schema.Assignment.Fields.GUID)) = AssignmentGuid
                    dr.Item(nAssignment.Fn(Common.Schema.Assignment.Fields.SetGUID)) = SetMainGUID
                    dtSetAssignmentTable.Rows.Add(dr)
                    UpdateAssignmentTable(dtSetAssignmentTable)
                End If


                ' When the listing has no primary directory line, a new properties row is created.
                ' Its fields are filled from the incoming values in the same mapping the new-set
                ' branch uses.
                dtDevNumPlist = GetDirectoryLine_NumberPlanListingGUID_PrimaryListedCommand(NPListingGUID)
                If dtDevNumPlist.Rows.Count = 0 Then
                    Dim dsNumPProp As DataTable = GetDirectoryLineProperties_Blank()
                    Dim drNumPProp As DataRow = dsNumPProp.NewRow
                    PropertyGUID = Guid.NewGuid
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.GUID)) = PropertyGUID
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.NumberPlanListing_GUID)) = switchGuid
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PortGUID)) = cardLKP
                    ' The three language-related fields are written only when AnnexGUID is
                    ' present, and the three unit-type fields only when TAG is present. Otherwise
                    ' they keep their blank defaults.
                    If AnnexGUID <> Guid.Empty Then
                        drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.LanguageGUID)) = AnnexGUID
                        drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.TAGGUID)) = LanguageID
                        drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.CustomTextGUID)) = CustomTextID
                    End If
                    If TAG <> Guid.Empty Then
                        drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitType_GUID)) = TAG
                        drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PIMValue)) = UnitType_GUID
                        drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitTypeText)) = UnitTypeName
                    End If
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ManualInstrumentText)) = ManualInstrumentText
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ProfileDigit)) = ProfileDigits
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PimStringUsedFlag)) = PIMStringUsed
                    dsNumPProp.Rows.Add(drNumPProp)
                    UpdateDirectoryLinePropertiesTable(dsNumPProp)

                    'set flag to invalidate MLHGroupRec Record on the assignment.
                    IsNeedToInvalidateMLHGroupRec = True
                End If

            End If

            ' dtSetButton cannot be empty here: either it had rows or a row was just added. So the
            ' first button is a safe fallback when no button number matches.
            Dim drFirstButton As DataRow = dtSetButton.Rows(0)
            ButtonGuid = drFirstButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.GUID))
            Dim dbButtonNum As Byte

            ' Picks the button whose number equals the incoming ButtonNum. If none matches,
            ' ButtonGuid remains the first button's GUID.
            For Each setButtonRow As DataRow In dtSetButton.Rows   'if existing button has PRIMARY listing
                dbButtonNum = setButtonRow.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number))
                If ButtonNum = dbButtonNum Then
                    ButtonGuid = setButtonRow.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.GUID))
                    Exit For
                End If
            Next

            ' Button 0 rewrites the set's primary properties and rebuilds its features and pickup
            ' groups. Rows(0) below requires that button to have a directory line.
            If ButtonNum = 0 Then
                dtDevNumPlist = GetDirectoryLine_SetButtonGUID(ButtonGuid)
                Dim dr As DataRow = dtDevNumPlist.Rows(0)
                PropertyGUID = dr.Item(nNumPlist.Fn(Common.Schema.DirectoryLine.Fields.DirLinePropsGUID))
                Dim dsNumPProp As DataTable = GetDirectoryLineProperties_GUID(PropertyGUID)
                Dim drNumPProp As DataRow = dsNumPProp.Rows(0)
                ' The annex and TAG groups are cleared to DBNull when absent, unlike the creation
                ' paths, which leave them unset. An update therefore removes values that are no
                ' longer sent.
                If AnnexGUID = Guid.Empty Then
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.LanguageGUID)) = DBNull.Value
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.TAGGUID)) = DBNull.Value
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.CustomTextGUID)) = DBNull.Value
                Else
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.LanguageGUID)) = AnnexGUID
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.TAGGUID)) = LanguageID
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.CustomTextGUID)) = CustomTextID
                End If

                If TAG = Guid.Empty Then
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitType_GUID)) = DBNull.Value
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PIMValue)) = DBNull.Value
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitTypeText)) = DBNull.Value
                Else
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitType_GUID)) = TAG
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PIMValue)) = UnitType_GUID
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitTypeText)) = UnitTypeName
                End If
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ManualInstrumentText)) = ManualInstrumentText
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ProfileDigit)) = ProfileDigits
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PimStringUsedFlag)) = PIMStringUsed
                UpdateDirectoryLinePropertiesTable(dsNumPProp)

                ' Existing switch features are always deleted and are re-added only when a feature
                ' group name is present. A blank group name therefore leaves the button with no
                ' features.
                Call DeleteSetButtonFeatures_SetButtonGUID(ButtonGuid)
                If SwitchFeatureGroupName > "" Then
                    Call SetDeviceAddSwitchFeatures(drSetDevice, ButtonGuid, cardType)
                End If

                ' Pickup group membership is handled the same way: it is always removed and
                ' re-added only when DEVICEPIM is non-empty.
                Call DeleteCallPickUpGroupMember_SetButtonGUID(ButtonGuid)
                If DEVICEPIM > "" Then
                    Call SetDeviceAddCallPickUpGroup(drSetDevice, ButtonGuid)
                End If

                ' When a feature key map was attached, every button numbered above 0 is deleted
                ' along with its features, and the map reference is removed from SetMain.
                If drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.FeatureKeyMapGUID)) IsNot DBNull.Value Then
                    'Delete MHMAP & MLHGROUP Rec...
                    Dim fkMap As New FeatureKeyMap
                    ' The loop runs backwards because Delete on a row that was added but not yet
                    ' saved removes it from Rows, which would shift the indices of later rows in a
                    ' forward loop.
                    For i As Integer = dtSetButton.Rows.Count - 1 To 0 Step -1
                        Dim drButton As DataRow = dtSetButton.Rows(i)
                        Dim buttonNumber As Integer = drButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number))
                        If buttonNumber > 0 Then
                            Dim buttonGuidToDelete As Guid = drButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.GUID))
                            fkMap.DeleteExistingButtonFeatures(buttonGuidToDelete)
                            drButton.Delete()
                        End If
                    Next
                    UpdateSetButtonTable(dtSetButton)

                    ' This change is saved by UpdateSetMainTable together with the device,
                    ' manual-instrument and hybrid values set just below.
                    drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.FeatureKeyMapGUID)) = DBNull.Value
                End If


                '_____FeatureKey--->
                drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.DeviceGuid)) = cardLKP
                drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.ManualInstruments)) = ManualInstrument
                drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.Hybrid_Digital)) = isHybridDigital
                UpdateSetMainTable(dtDevice)

                '_____FeatureKey<---


                MakeButtonString = True
            ElseIf ButtonNum = 1 Then  'If update request is other button then find next button number assigned after the primary listed number - Button 0
                ' Button 1 updates the primary listing. Rows(0) below requires the matched button
                ' to have a directory line.
                dtDevNumPlist = GetDirectoryLine_SetButtonGUID(ButtonGuid)
                Dim dr As DataRow = dtDevNumPlist.Rows(0)
                PropertyGUID = dr.Item(nNumPlist.Fn(Common.Schema.DirectoryLine.Fields.DirLinePropsGUID))
                ' Primary-listing details are removed before the properties are rewritten and the
                ' intercom, pickup and switch features are added back.
                Call SetDeviceDeletePrimaryListingInfo(drSetDevice, dtSetButton, ButtonGuid, PropertyGUID)
                Dim dsNumPProp As DataTable = GetDirectoryLineProperties_GUID(PropertyGUID)
                Dim drNumPProp As DataRow = dsNumPProp.Rows(0)
                If AnnexGUID = Guid.Empty Then
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.LanguageGUID)) = DBNull.Value
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.TAGGUID)) = DBNull.Value
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.CustomTextGUID)) = DBNull.Value
                Else
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.LanguageGUID)) = AnnexGUID
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.TAGGUID)) = LanguageID
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.CustomTextGUID)) = CustomTextID
                End If

                If TAG = Guid.Empty Then
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitType_GUID)) = DBNull.Value
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PIMValue)) = DBNull.Value
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitTypeText)) = DBNull.Value
                Else
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitType_GUID)) = TAG
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PIMValue)) = UnitType_GUID
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitTypeText)) = UnitTypeName
                End If
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ManualInstrumentText)) = ManualInstrumentText
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ProfileDigit)) = ProfileDigits
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PimStringUsedFlag)) = PIMStringUsed
                UpdateDirectoryLinePropertiesTable(dsNumPProp)
                ' Intercom groups are attached to the set rather than the button, so they receive
                ' SetMainGUID.
                If Progammable_Button > "" Then
                    Call SetDeviceAddIntercomGroup(drSetDevice, SetMainGUID)
                End If

                If DEVICEPIM > "" Then
                    Call SetDeviceAddCallPickUpGroup(drSetDevice, ButtonGuid)
                End If

                If SwitchFeatureGroupName > "" Then
                    Call SetDeviceAddSwitchFeatures(drSetDevice, ButtonGuid, cardType)
                End If

                MakeButtonString = True

                'FeatureKey--->
                If FKM_GUID <> Guid.Empty Then
                    ' The feature key map builds button feature rows from dtSetButton and may also
                    ' change that table. Both tables are therefore saved, buttons first.
                    Dim fkMap As New FeatureKeyMap
                    dsSetButtonFeature = fkMap.DoFeatureKeyMapSetButtonFeatures(SetMainGUID, FKM_GUID, dtSetButton, m_UserPrivs)
                    UpdateSetButtonTable(dtSetButton)

                    UpdateSetButtonFeaturesTable(dsSetButtonFeature)
                End If

                ' SetMain's map reference follows the incoming template name: it is cleared when
                ' the name is blank and set to FKM_GUID otherwise. The set template is replaced
                ' only when a template GUID was sent.
                If FeatureKeyTemplateName = "" Then
                    drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.FeatureKeyMapGUID)) = DBNull.Value
                Else
                    drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.FeatureKeyMapGUID)) = FKM_GUID
                End If
                If SetTypeTemplate <> Guid.Empty Then
                    drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.SetTemplateGUID)) = SetTypeTemplate
                End If
                drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.ManualInstruments)) = ManualInstrument
                drSetMain(nSetMain.Fn(Common.Schema.SetMain.Fields.DeviceGuid)) = cardLKP
                UpdateSetMainTable(dtDevice)
                '_____FeatureKey<--

            Else
                ' Buttons numbered 2 and up are matched by number. A match counts only if the
                ' button already has a directory line.
                Dim ButtonNumberFound As Boolean = False
                Dim SetButtonGUID As Guid
                ' ButtonNumberFound records that a button with this number exists.
                ' AnyButtonNumberMatched additionally requires that button to have a directory
                ' line.
                For Each setButtonRow As DataRow In dtSetButton.Rows   'if existing button has PRIMARY listing
                    dbButtonNum = setButtonRow.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number))
                    If ButtonNum = dbButtonNum Then
                        ButtonGuid = setButtonRow.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.GUID))
                        dtDevNumPlist = GetDirectoryLine_SetButtonGUID(ButtonGuid)
                        If dtDevNumPlist.Rows.Count > 0 Then
                            SetButtonGUID = ButtonGuid
                            AnyButtonNumberMatched = True
                        Else
                            AnyButtonNumberMatched = False
                        End If
                        ButtonNumberFound = True
                        Exit For
                    End If

                Next

                ' A matched button keeps its directory line, which is repointed to the incoming
                ' listing. Only the PIM-string flag of its properties is refreshed.
                If AnyButtonNumberMatched Then
                    dtDevNumPlist = GetDirectoryLine_SetButtonGUID(SetButtonGUID)
                    Dim dr As DataRow = dtDevNumPlist.Rows(0)
                    Dim NumberPlanGUID As Guid = GuidHelper.ObjectToGuid(dr.Item(nNumPlist.Fn(Common.Schema.DirectoryLine.Fields.SetDevice_GUID)), dr.Item(nNumPlist.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)))
                    PropertyGUID = dr.Item(nNumPlist.Fn(Common.Schema.DirectoryLine.Fields.DirLinePropsGUID))
                    ' The set-device GUID on the line is kept unless the incoming row supplies
                    ' SwitchGUID2.
                    If SwitchGUID2 <> Guid.Empty Then
                        dr.Item(nNumPlist.Fn(Common.Schema.DirectoryLine.Fields.SetDevice_GUID)) = SwitchGUID2
                    End If
                    dr.Item(nNumPlist.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)) = NPListingGUID  '--22951
                    UpdateDirectoryLineTable(dtDevNumPlist)
                    Dim dsNumPProp As DataTable = GetDirectoryLineProperties_GUID(PropertyGUID)
                    ' The properties row is updated only if it still exists. A missing row is
                    ' skipped without error.
                    If dsNumPProp.Rows.Count > 0 Then
                        dsNumPProp.Rows(0).Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PimStringUsedFlag)) = PIMStringUsed
                        UpdateDirectoryLinePropertiesTable(dsNumPProp)
                    End If
                Else
                    ' An unmatched button gets a new properties row, without the annex and TAG
                    ' groups. Its PropertyGUID is handed to the final call.
                    Dim dsNumPProp As DataTable = GetDirectoryLineProperties_Blank()
                    Dim drNumPProp As DataRow = dsNumPProp.NewRow
                    PropertyGUID = Guid.NewGuid
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.GUID)) = PropertyGUID
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.NumberPlanListing_GUID)) = switchGuid
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PortGUID)) = cardLKP
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ManualInstrumentText)) = ManualInstrumentText
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ProfileDigit)) = ProfileDigits
                    drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PimStringUsedFlag)) = PIMStringUsed
                    dsNumPProp.Rows.Add(drNumPProp)
                    UpdateDirectoryLinePropertiesTable(dsNumPProp)

                    ' A button that exists without a directory line keeps its row but loses its
                    ' features. If no button has this number, a new line button is created.
                    If ButtonNumberFound Then
                        Call DeleteSetButtonFeatures_SetButtonGUID(ButtonGuid)
                    Else
                        ' A blank table is used so that only the new row is inserted.
                        Dim dsSetButton As DataTable
                        dsSetButton = GetSetButton_Blank()
                        Dim drSetButton2 As DataRow = dsSetButton.NewRow
                        ButtonGuid = Guid.NewGuid
                        drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.GUID)) = ButtonGuid
                        drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.SetGUID)) = SetMainGUID
                        drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number)) = ButtonNum
                        drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Type)) = ButtonType.Line
                        drSetButton2.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.VMGuid)) = 0
                        dsSetButton.Rows.Add(drSetButton2)
                        UpdateSetButtonTable(dsSetButton)
                    End If
                End If

            End If

            ' The flag was set when the primary properties had to be recreated. It forces
            ' MakeButtonString and AnyButtonNumberMatched to False for the final call.
            If IsNeedToInvalidateMLHGroupRec Then
                MakeButtonString = False      'do not invalidate MLHGroup rec
                AnyButtonNumberMatched = False      'do not invalidate MLHGroup rec
            End If

        Else 'not existing button 1
            ' A new set may start with a button other than 1 only on a StandardWS card. For
            ' example, ButtonNum 2 on any other card type throws before any row is written.
            If cardType <> Common.Schema.PortDetail.CardType.StandardWS AndAlso ButtonNum <> 1 Then
                Throw New UniqueException("Main listed number (Button 1) on this assignment must be added first before adding additional buttons.")
            End If
            ' The new SetMain gets a fresh GUID, the switch, the device appointment, the set type
            ' and template, and the manual-instrument and hybrid values.
            Dim drSetMain As DataRow = dtDevice.NewRow
            SetMainGUID = Guid.NewGuid
            drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.GUID)) = SetMainGUID
            drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.SwitchGUID)) = switchGuid
            drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.appt_fk)) = DevGUID
            ' DeviceGuid is left unset when GetCardType found no card, while the properties row
            ' below always receives cardLKP.
            If cardLKP <> Guid.Empty Then
                drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.DeviceGuid)) = cardLKP
            End If
            drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.SetTypeGUID)) = SetTypeID
            drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.SetTemplateGUID)) = SetTypeTemplate
            drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.ManualInstruments)) = ManualInstrument
            drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.Hybrid_Digital)) = isHybridDigital
            If FeatureKeyTemplateName <> "" Then
                drSetMain.Item(nSetMain.Fn(Common.Schema.SetMain.Fields.FeatureKeyMapGUID)) = FKM_GUID
            End If
            dtDevice.Rows.Add(drSetMain)
            ' The billed assignment is keyed on the directory number, typed as a SetMain and made
            ' effective at _now. Its GUID goes to the final call.
            drBilledAssign = dtBilledAssignment.NewRow
            BilledGuid = Guid.NewGuid
            drBilledAssign.Item(nBilledAssignent.Fn(Common.Schema.BilledAssignment.Fields.BilledAsignment_GUID)) = BilledGuid
            drBilledAssign.Item(nBilledAssignent.Fn(Common.Schema.BilledAssignment.Fields.DevName)) = DirNum
            drBilledAssign.Item(nBilledAssignent.Fn(Common.Schema.BilledAssignment.Fields.Type_GUID)) = Global.Unique.DTO.Table.BilledAssignment.ItemType.SetMain
            drBilledAssign.Item(nBilledAssignent.Fn(Common.Schema.BilledAssignment.Fields.Effective)) = _now
            dtBilledAssignment.Rows.Add(drBilledAssign)

            ' A new set always gets exactly one Assignment row that points to it.
            Dim dtAssignment As DataTable = GetAssignment_Blank()
            Dim oAssignment As New Common.Schema.Assignment
            Dim drAssignment As DataRow = dtAssignment.NewRow
            Dim SetAssignmentGuid As Guid = Guid.NewGuid
            drAssignment.Item(oAssignment.Fn(Common.Schema.Assignment.Fields.GUID)) = SetAssignmentGuid
            drAssignment.Item(oAssignment.Fn(Common.Schema.Assignment.Fields.SetGUID)) = SetMainGUID
            dtAssignment.Rows.Add(drAssignment)

            ' The properties row uses the same mapping as the repair path above, with the annex
            ' and TAG groups written only when present.
            Dim dsNumPProp As DataTable = GetDirectoryLineProperties_Blank()
            Dim drNumPProp As DataRow

            drNumPProp = dsNumPProp.NewRow
            PropertyGUID = Guid.NewGuid
            drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.GUID)) = PropertyGUID
            drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.NumberPlanListing_GUID)) = switchGuid
            drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PortGUID)) = cardLKP

            If AnnexGUID <> Guid.Empty Then
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.LanguageGUID)) = AnnexGUID
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.TAGGUID)) = LanguageID
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.CustomTextGUID)) = CustomTextID
            End If
            If TAG <> Guid.Empty Then
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitType_GUID)) = TAG
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PIMValue)) = UnitType_GUID
                drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.UnitTypeText)) = UnitTypeName
            End If
            drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ManualInstrumentText)) = ManualInstrumentText
            drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ProfileDigit)) = ProfileDigits
            drNumPProp.Item(nNumPProp.Fn(Common.Schema.DirectoryLineProperties.Fields.PimStringUsedFlag)) = PIMStringUsed
            dsNumPProp.Rows.Add(drNumPProp)


            ' The first button of a new set carries the incoming ButtonNum, and its GUID is passed
            ' on for pickup, switch features and the final call.
            Dim dtSetButton As DataTable = GetSetButton_Blank()
            Dim drSetButton As DataRow = dtSetButton.NewRow
            ButtonGuid = Guid.NewGuid
            drSetButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.GUID)) = ButtonGuid
            drSetButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.SetGUID)) = SetMainGUID
            drSetButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number)) = ButtonNum
            drSetButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.Button_Type)) = CByte(0)
            drSetButton.Item(nSetButton.Fn(Common.Schema.SetButton.Fields.VMGuid)) = 0
            dtSetButton.Rows.Add(drSetButton)

            'FeatureKey
            If FKM_GUID <> Guid.Empty Then
                ' Feature rows are built before anything is saved, from the unsaved button table.
                Dim fkMap As New FeatureKeyMap
                dsSetButtonFeature = fkMap.DoFeatureKeyMapSetButtonFeatures(SetMainGUID, FKM_GUID, dtSetButton, m_UserPrivs)
            End If

            ' SetMain is saved first and the other tables after it, so each row that carries
            ' SetMainGUID is written after the row it points to. Button features are saved only
            ' when a map produced them.
            UpdateSetMainTable(dtDevice)
            UpdateBilledAssignmentTable(dtBilledAssignment)
            UpdateAssignmentTable(dtAssignment)
            UpdateDirectoryLinePropertiesTable(dsNumPProp)
            UpdateSetButtonTable(dtSetButton)
            If dsSetButtonFeature IsNot Nothing Then
                UpdateSetButtonFeaturesTable(dsSetButtonFeature)
            End If

            ' Intercom, pickup and switch-feature rows are added only after the set and button
            ' rows have been saved.
            If Progammable_Button > "" Then
                Call SetDeviceAddIntercomGroup(drSetDevice, SetMainGUID)
            End If

            If DEVICEPIM > "" Then
                Call SetDeviceAddCallPickUpGroup(drSetDevice, ButtonGuid)
            End If

            If SwitchFeatureGroupName > "" Then
                Call SetDeviceAddSwitchFeatures(drSetDevice, ButtonGuid, cardType)
            End If
        End If  'end of existing button 1

        ' Every path ends here. The flags and GUIDs chosen above decide what the shared routine
        ' does with the selected button and properties row.
        Call SetDeviceAdd_NotSameButtonNumberAssigned(drSetDevice, ButtonGuid, PropertyGUID, MakeButtonString, AnyButtonNumberMatched, _now, BilledGuid)

    End Sub
#End Region

End Class
