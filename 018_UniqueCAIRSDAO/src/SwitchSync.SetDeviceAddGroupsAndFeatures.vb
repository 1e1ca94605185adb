' Applies switch-sync results for a set device to the CAIRS tables through the class's Get, Update
' and Delete data helpers. Removing a set's primary listing info deletes intercom-group buttons,
' call pick-up membership and button features, dropping a group when its last member goes, and
' hands back a chosen button GUID and directory line properties GUID through ByRef parameters. The
' add routines find or create intercom and call pick-up groups by switch and name, create set
' buttons, directory lines and button features, and save each new row right after building it so
' that later rows can point at its GUID. Feature names the switch reports but CAIRS lacks are
' created on the fly and collected in m_FeatureInfo. The EWSD multi-record update copies that list
' into the request details, logs the sync, and throws on any ErrorMsg left in the model state.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Partial Class SwitchSync
    Implements IDAOHandler

    ''' <summary>
    ''' Walks the set's buttons twice. The first pass removes every button that belongs to an
    ''' intercom group, along with its membership, and deletes the group when that button was its
    ''' only member. The second pass picks one button, clears its call pick-up membership and its
    ''' features, and returns its GUID and its directory line properties GUID through the ByRef
    ''' parameters. If dtSetButton has no rows, setButton_GUID keeps the caller's value.
    ''' </summary>
    Private Sub SetDeviceDeletePrimaryListingInfo(ByVal drCairsSetDevice As DataRow, _
                                                  ByVal dtSetButton As DataTable, _
                                                  ByRef setButton_GUID As System.Guid, _
                                                  ByRef directoryLine_DirLinePropsGUID As System.Guid)

        Dim setButton As New Unique.CAIRS.Common.Schema.SetButton
        Dim drSetButton As DataRow
        Dim drSetButton_ButtonNumber As Byte

        Dim dtIntercomGroupMember As DataTable
        Dim intercomGroupMember As New Unique.CAIRS.Common.Schema.IntercomGroupMember
        Dim drIntercomGroupMember As DataRow
        Dim intercomGroup_GUID As System.Guid

        Dim dtDirectoryLine As DataTable
        Dim directoryLine As New Unique.CAIRS.Common.Schema.DirectoryLine
        Dim drDirectoryLine As DataRow

        Dim dtCallPickUpGroupMember As DataTable
        Dim callPickUpGroupMember As New Unique.CAIRS.Common.Schema.CallPickUpGroupMember
        Dim drCallPickUpGroupMember As DataRow
        Dim callPickUpGroup_GUID As System.Guid

        For Each drSetButton In dtSetButton.Rows
            setButton_GUID = drSetButton(setButton.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.GUID))
            ' Only buttons found in an intercom group are deleted here; all other buttons stay for
            ' the second pass.
            dtIntercomGroupMember = GetIntercomGroupMember_SetButtonGUID(setButton_GUID)
            If dtIntercomGroupMember.Rows.Count > 0 Then
                'this button is a member of the intercom group
                drIntercomGroupMember = dtIntercomGroupMember.Rows(0)
                intercomGroup_GUID = drIntercomGroupMember(intercomGroupMember.Fn(Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID))
                'delete intercom group member
                dtIntercomGroupMember = GetIntercomGroupMember_IntercomGroupGUID(intercomGroup_GUID)
                ' The member count for the whole group decides whether the group survives. With
                ' members A and B, removing A leaves the group in place. With A alone, the
                ' membership is deleted and then the group, so no member row is left pointing at a
                ' deleted group.
                If dtIntercomGroupMember.Rows.Count > 1 Then
                    'still more SetButton_GUID's in the intercom group
                    DeleteIntercomGroupMember_SetButtonGUID(setButton_GUID)
                Else
                    'delete the last one so also delete the intercom group
                    DeleteIntercomGroupMember_SetButtonGUID(setButton_GUID)
                    DeleteIntercomGroup_GUID(intercomGroup_GUID)
                End If
                ' The SetButton record itself is deleted only for buttons that were intercom
                ' members.
                DeleteSetButton_GUID(setButton_GUID)
            End If

        Next

        ' The loop stops on the row whose Button_Number is 1. With no such row it runs out holding
        ' the last row's GUID. For example, buttons numbered 3, 1, 5 stop on the second row, and
        ' 3, 5 end on the 5. The rows come from the in-memory dtSetButton, so rows whose records
        ' were deleted above are still visited.
        For Each drSetButton In dtSetButton.Rows
            ' Button_Number is converted to Byte, so the stored value must fit 0 to 255.
            drSetButton_ButtonNumber = drSetButton(setButton.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.Button_Number))
            setButton_GUID = drSetButton(setButton.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.GUID))
            If drSetButton_ButtonNumber = 1 Then
                Exit For
            End If
        Next

        ' Only the first directory line is read. directoryLine_DirLinePropsGUID is assigned only
        ' when a line exists, and otherwise keeps the caller's value.
        dtDirectoryLine = GetDirectoryLine_SetButtonGUID(setButton_GUID)
        If dtDirectoryLine.Rows.Count > 0 Then
            drDirectoryLine = dtDirectoryLine.Rows(0)
            Dim directoryLine_GUID As System.Guid = drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.GUID))
            directoryLine_DirLinePropsGUID = drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.DirLinePropsGUID))
        End If

        dtCallPickUpGroupMember = GetCallPickUpGroupMember_SetButtonGUID(setButton_GUID)
        If dtCallPickUpGroupMember.Rows.Count > 0 Then
            'this button is a member of the call pick-up group
            drCallPickUpGroupMember = dtCallPickUpGroupMember.Rows(0)
            callPickUpGroup_GUID = drCallPickUpGroupMember(callPickUpGroupMember.Fn(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID))
            'delete call pick-up group member
            dtCallPickUpGroupMember = GetCallPickUpGroupMember_CallPickUpGroupGUID(callPickUpGroup_GUID)
            ' Same last-member rule as for intercom groups. The membership is removed first, and
            ' the call pick-up group is deleted only when this button was its sole member.
            If dtCallPickUpGroupMember.Rows.Count > 1 Then
                'still more SetButton_GUID's in the call pick-up group
                DeleteCallPickUpGroupMember_SetButtonGUID(setButton_GUID)
            Else
                'delete the last one so also delete the call pick-up group
                DeleteCallPickUpGroupMember_SetButtonGUID(setButton_GUID)
                DeleteCallPickUpGroup_GUID(callPickUpGroup_GUID)
            End If
        End If

        ' Features are cleared for the chosen button whether or not it belonged to a call pick-up
        ' group.
        DeleteSetButtonFeatures_SetButtonGUID(setButton_GUID)

    End Sub
    ''' <summary>
    ''' Adds the given button to the call pick-up group named after the set device's
    ''' MeridianSetDeviceID on its switch. A set whose ID reads 4711 joins the group "4711" on its
    ''' switch, which is created on first use and reused afterwards.
    ''' </summary>
    Private Sub SetDeviceAddCallPickUpGroup(ByVal drCairsSetDevice As DataRow, _
                                            ByVal setButton_GUID As System.Guid)

        Dim svList As New Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList

        Dim SetDevice_GUID As System.Guid = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SetDeviceGUID))
        Dim Switch_GUID As System.Guid = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID))
        ' CStr cannot convert a DBNull, so the MeridianSetDeviceID column must hold a value.
        Dim groupNumber As String = CStr(drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.MeridianSetDeviceID)))

        Dim dtCallPickUpGroup As DataTable
        Dim callPickUpGroup As New Unique.CAIRS.Common.Schema.CallPickUpGroup
        Dim drCallPickUpGroup As DataRow
        Dim callPickUpGroup_GUID As System.Guid

        Dim dtCallPickUpGroupMember As DataTable
        Dim drCallPickUpGroupMember As DataRow
        Dim callPickUpGroupMember As New Unique.CAIRS.Common.Schema.CallPickUpGroupMember
        Dim callPickUpGroupMember_GUID As System.Guid

        dtCallPickUpGroup = GetCallPickUpGroup_SwitchGUID_GroupName(Switch_GUID, groupNumber)
        ' A new group row is added to the empty lookup result, so it has that table's columns. It
        ' is saved at once so its GUID exists before the member row refers to it.
        If dtCallPickUpGroup.Rows.Count = 0 Then
            'insert a new callPickUpGroup record
            drCallPickUpGroup = dtCallPickUpGroup.NewRow
            callPickUpGroup_GUID = System.Guid.NewGuid
            drCallPickUpGroup(callPickUpGroup.Fn(Unique.CAIRS.Common.Schema.CallPickUpGroup.Fields.GUID)) = callPickUpGroup_GUID
            drCallPickUpGroup(callPickUpGroup.Fn(Unique.CAIRS.Common.Schema.CallPickUpGroup.Fields.SwitchGUID)) = Switch_GUID
            drCallPickUpGroup(callPickUpGroup.Fn(Unique.CAIRS.Common.Schema.CallPickUpGroup.Fields.Call_Pickup_Name)) = groupNumber
            dtCallPickUpGroup.Rows.Add(drCallPickUpGroup)
            'add CallPickUpGroup table
            UpdateCallPickUpGroupTable(dtCallPickUpGroup)
        Else
            'record already exists, use it
            drCallPickUpGroup = dtCallPickUpGroup.Rows(0)
            callPickUpGroup_GUID = drCallPickUpGroup(callPickUpGroup.Fn(Unique.CAIRS.Common.Schema.CallPickUpGroup.Fields.GUID))
        End If
        'end of CallPickUpGroup table update

        'CallPickUpGroupMember table update
        dtCallPickUpGroupMember = GetCallPickUpGroupMember_Blank()
        drCallPickUpGroupMember = dtCallPickUpGroupMember.NewRow
        callPickUpGroupMember_GUID = System.Guid.NewGuid
        drCallPickUpGroupMember(callPickUpGroupMember.Fn(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.GUID)) = callPickUpGroupMember_GUID
        drCallPickUpGroupMember(callPickUpGroupMember.Fn(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID)) = callPickUpGroup_GUID
        drCallPickUpGroupMember(callPickUpGroupMember.Fn(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.SetButtonGUID)) = setButton_GUID
        dtCallPickUpGroupMember.Rows.Add(drCallPickUpGroupMember)
        UpdateCallPickUpGroupMemberTable(dtCallPickUpGroupMember)
        'end of CallPickUpGroupMember table update

    End Sub
    ''' <summary>
    ''' Creates one new set button and intercom group membership for each entry in the
    ''' MinimumGroupNumber column, attaching each button to setMain_GUID. Groups are looked up by
    ''' switch and group number and created when missing.
    ''' </summary>
    Private Sub SetDeviceAddIntercomGroup(ByVal drCairsSetDevice As DataRow, _
                                          ByVal setMain_GUID As System.Guid)

        Dim svList As New Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList

        Dim SetDevice_GUID As System.Guid = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SetDeviceGUID))
        Dim Switch_GUID As System.Guid = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID))
        Dim groupNumber_Minumum As String = CStr(drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.MinimumGroupNumber)))
        Dim arrayValues() As String
        Dim groupNumber As String = ""
        Dim ButtonNumber As Byte
        Dim Value() As String
        Dim userCommentData As String
        Dim dtIntercomGroup As DataTable
        Dim intercomGroup As New Unique.CAIRS.Common.Schema.IntercomGroup
        Dim drIntercomGroup As DataRow
        Dim intercomGroup_GUID As System.Guid

        Dim dtIntercomGroupMember As DataTable
        Dim intercomGroupMember As New Unique.CAIRS.Common.Schema.IntercomGroupMember
        Dim drIntercomGroupMember As DataRow
        Dim intercomGroupMember_GUID As System.Guid

        Dim dtSetButton As DataTable
        Dim setButton As New Unique.CAIRS.Common.Schema.SetButton
        Dim drSetButton As DataRow
        Dim setButtonRec_GUID As System.Guid

        Dim i As Integer

        ' Entries are comma-separated as button-group or button-group-comment. "3-12-Lobby,4-15"
        ' gives button 3 in group "12" with unit name "Lobby", then button 4 in group "15" with no
        ' unit name.
        arrayValues = groupNumber_Minumum.Split(",")

        For i = 0 To UBound(arrayValues)
            Value = arrayValues(i).Split("-")
            ' The button part is converted from string to Byte, so it must be numeric and fit 0 to
            ' 255. An entry without a "-" has no Value(1). Parts after the third are ignored, so
            ' "3-12-A-B" keeps only "A" as the comment.
            ButtonNumber = Value(0)
            groupNumber = Value(1)
            If UBound(Value) > 1 Then
                userCommentData = Value(2)
            Else
                userCommentData = ""
            End If

            ' The group is resolved per entry. A new group is saved immediately so its GUID is
            ' stored before members reference it.
            dtIntercomGroup = GetIntercomGroup_SwitchGUID_GroupName(Switch_GUID, groupNumber)
            If dtIntercomGroup.Rows.Count = 0 Then
                'insert a new intercomGroup record
                drIntercomGroup = dtIntercomGroup.NewRow
                intercomGroup_GUID = System.Guid.NewGuid
                drIntercomGroup(intercomGroup.Fn(Unique.CAIRS.Common.Schema.IntercomGroup.Fields.GUID)) = intercomGroup_GUID
                drIntercomGroup(intercomGroup.Fn(Unique.CAIRS.Common.Schema.IntercomGroup.Fields.SwitchGUID)) = Switch_GUID
                drIntercomGroup(intercomGroup.Fn(Unique.CAIRS.Common.Schema.IntercomGroup.Fields.Intercom_Name)) = groupNumber
                dtIntercomGroup.Rows.Add(drIntercomGroup)
                'add intercomGroup table
                UpdateIntercomGroupTable(dtIntercomGroup)
            Else
                'record already exists, use it
                drIntercomGroup = dtIntercomGroup.Rows(0)
                intercomGroup_GUID = drIntercomGroup(intercomGroup.Fn(Unique.CAIRS.Common.Schema.IntercomGroup.Fields.GUID))
            End If
            'end of intercomGroup table update

            'intercomGroupMember table update
            dtSetButton = GetSetButton_Blank()
            drSetButton = dtSetButton.NewRow
            setButtonRec_GUID = System.Guid.NewGuid
            drSetButton(setButton.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.GUID)) = setButtonRec_GUID
            drSetButton(setButton.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.SetGUID)) = setMain_GUID
            drSetButton(setButton.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.Button_Number)) = ButtonNumber
            drSetButton(setButton.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.Button_Type)) = Unique.DTO.Table.SetTypeButton.ButtonType.Other
            drSetButton(setButton.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.SetCardGUID)) = 0
            dtSetButton.Rows.Add(drSetButton)

            dtIntercomGroupMember = GetIntercomGroupMember_Blank()
            drIntercomGroupMember = dtIntercomGroupMember.NewRow
            intercomGroupMember_GUID = System.Guid.NewGuid
            drIntercomGroupMember(intercomGroupMember.Fn(Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.GUID)) = intercomGroupMember_GUID
            drIntercomGroupMember(intercomGroupMember.Fn(Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID)) = intercomGroup_GUID
            drIntercomGroupMember(intercomGroupMember.Fn(Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.SetButtonGUID)) = setButtonRec_GUID
            ' UnitName is written only when the entry carried a comment; otherwise the column
            ' keeps the blank row's default.
            If userCommentData <> "" Then
                drIntercomGroupMember(intercomGroupMember.Fn(Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.UnitName)) = userCommentData
            End If
            dtIntercomGroupMember.Rows.Add(drIntercomGroupMember)
            ' The button row is saved before the membership row that carries its GUID in
            ' SetButtonGUID.
            UpdateSetButtonTable(dtSetButton)
            UpdateIntercomGroupMemberTable(dtIntercomGroupMember)
        Next
    End Sub
    ''' <summary>
    ''' Links the given button to a feature code for every entry in AllowedFeatures. Codes are
    ''' matched on the switch's technology type, the card type as category, and the manufacturer
    ''' feature name. A name with no matching code gets a SwitchFeature (reused by name), a new
    ''' SwitchFeatureCode, and an association with the switch's software base before the link is
    ''' written.
    ''' </summary>
    Private Sub SetDeviceAddSwitchFeatures(ByVal drCairsSetDevice As DataRow, _
                                           ByVal setButton_GUID As System.Guid, _
                                           ByVal cardType As Unique.CAIRS.Common.Schema.PortDetail.CardType)

        Dim svList As New Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList

        Dim Switch_GUID As System.Guid = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID))
        ' AllowedFeatures is a comma-separated list whose entries are either a feature name or
        ' name-text.
        Dim allowedFeature As String = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.AllowedFeatures))

        Dim dtSwitchFeature As DataTable
        Dim switchFeature As New Unique.CAIRS.Common.Schema.SwitchFeature
        Dim drSwitchFeature As DataRow
        Dim switchFeature_GUID As System.Guid

        Dim drSetButtonFeatures As DataRow
        Dim setButtonFeatures As New Unique.CAIRS.Common.Schema.SetButtonFeatures
        Dim dtSetButtonFeatures As DataTable

        Dim dummyState As String = ""

        Dim drSwitchFeatureCode As DataRow
        Dim switchFeatureCode_GUID As System.Guid
        Dim dtSwitchFeatureCode As DataTable
        Dim switchFeatureCode As New Unique.CAIRS.Common.Schema.SwitchFeatureCode
        Dim switchFeatureCode_ManufacturerFeatureName As String = ""

        Dim drSwitchFeatureSoftwareAssociation As DataRow
        Dim dtSwitchFeatureSoftwareAssociation As DataTable
        Dim switchFeatureSoftwareAssociation As New Unique.CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation
        ' The card type enum is converted to Byte. It serves both as the lookup category and as
        ' the Feature_Category stored on new codes.
        Dim cardTypeN As Byte = cardType

        Dim switch As New Unique.CAIRS.Common.Schema.Switch
        ' Rows(0) requires the switch record to exist; an empty result throws before any feature
        ' is processed.
        Dim dtSwitch As DataTable = GetSwitch_GUID(Switch_GUID)
        Dim drSwitch As DataRow = dtSwitch.Rows(0)
        Dim Switch_TechnologyType As Byte = drSwitch(switch.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.SwitchTechnologyType))
        Dim SoftwareBase_GUID As System.Guid = drSwitch(switch.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.SoftwareBase_GUID))

        Dim arrayValues() As String
        Dim i As Integer
        Dim cardTypeStr As String = ""

        arrayValues = allowedFeature.Split(",")

        ' The button-feature and software-association tables are created once and keep gaining
        ' rows across entries. Each update call receives the whole table.
        dtSetButtonFeatures = GetSetButtonFeatures_Blank()
        dtSwitchFeature = GetSwitchFeature_Blank()
        dtSwitchFeatureCode = GetSwitchFeatureCode_Blank()
        dtSwitchFeatureSoftwareAssociation = GetSwitchFeatureSoftwareAssociation_Blank()

        For i = 0 To UBound(arrayValues)
            ' Empty entries, such as those left by ",," or a trailing comma, are skipped.
            If String.IsNullOrEmpty(arrayValues(i)) Then
                Continue For
            End If

            dummyState = ""
            switchFeatureCode_ManufacturerFeatureName = arrayValues(i)
            ' InStr is 1-based, and only the first "-" splits. "CFW-1234" gives pos 4, name "CFW"
            ' and text "1234". "A-B-C" gives name "A" and text "B-C".
            Dim pos As Integer = InStr(switchFeatureCode_ManufacturerFeatureName, "-")

            If pos > 0 Then
                dummyState = Mid(switchFeatureCode_ManufacturerFeatureName, pos + 1)
                switchFeatureCode_ManufacturerFeatureName = Left(switchFeatureCode_ManufacturerFeatureName, pos - 1)
            End If

            dtSwitchFeatureCode = GetSwitchFeatureCode_SwitchType_Category_ManufacturerFeatureName( _
                Switch_TechnologyType, _
                cardTypeN, _
                switchFeatureCode_ManufacturerFeatureName)

            ' Known code: only the link row is written, with the text after the dash or an empty
            ' string.
            If dtSwitchFeatureCode.Rows.Count > 0 Then
                drSwitchFeatureCode = dtSwitchFeatureCode.Rows(0)
                switchFeature_GUID = GuidHelper.ObjectToGuid(drSwitchFeatureCode(switchFeatureCode.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_GUID)))
                switchFeatureCode_GUID = GuidHelper.ObjectToGuid(drSwitchFeatureCode(switchFeatureCode.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.GUID)))
                drSetButtonFeatures = dtSetButtonFeatures.NewRow
                drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.SwitchFeatureGUID)) = switchFeature_GUID
                drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.SetButtonGUID)) = setButton_GUID
                drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.SwitchFeatureCodeGUID)) = switchFeatureCode_GUID
                If dummyState <> "" Then
                    drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.Switch_Feature_Text)) = dummyState
                Else
                    drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.Switch_Feature_Text)) = ""
                End If
                dtSetButtonFeatures.Rows.Add(drSetButtonFeatures)
                UpdateSetButtonFeaturesTable(dtSetButtonFeatures)
            Else
                ' Unknown code: the SwitchFeature is matched by name alone, so one feature can
                ' serve several technology types and card types.
                dtSwitchFeature = GetSwitchFeature_FeatureName(switchFeatureCode_ManufacturerFeatureName)
                If dtSwitchFeature.Rows.Count > 0 Then
                    drSwitchFeature = dtSwitchFeature.Rows(0)
                    switchFeature_GUID = drSwitchFeature(switchFeature.Fn(Unique.CAIRS.Common.Schema.SwitchFeature.Fields.GUID))
                Else
                    drSwitchFeature = dtSwitchFeature.NewRow
                    switchFeature_GUID = System.Guid.NewGuid
                    drSwitchFeature(switchFeature.Fn(Unique.CAIRS.Common.Schema.SwitchFeature.Fields.GUID)) = switchFeature_GUID
                    drSwitchFeature(switchFeature.Fn(Unique.CAIRS.Common.Schema.SwitchFeature.Fields.Feature_Name)) = switchFeatureCode_ManufacturerFeatureName
                    dtSwitchFeature.Rows.Add(drSwitchFeature)
                    UpdateSwitchFeatureTable(dtSwitchFeature)
                End If

                ' Builds the card-type label for the report. Category 0 shows "(Analog)", 1 shows
                ' "(Digital)", and any other value shows its number, e.g. "(7)".
                If cardTypeN = 0 Then
                    cardTypeStr = "(Analog)"
                ElseIf cardTypeN = 1 Then
                    cardTypeStr = "(Digital)"
                Else
                    cardTypeStr = "(" & cardTypeN & ")"
                End If

                ' Appends name plus label, comma-separated. "CFW" on category 1 followed by "XYZ"
                ' on category 7 yields "CFW(Digital),XYZ(7)". The field lives on the instance, so
                ' the list grows across calls.
                If m_FeatureInfo = "" Then
                    m_FeatureInfo = switchFeatureCode_ManufacturerFeatureName & cardTypeStr
                Else
                    m_FeatureInfo = m_FeatureInfo & "," & switchFeatureCode_ManufacturerFeatureName & cardTypeStr
                End If

                ' dtSwitchFeatureCode is the empty result of this entry's lookup, so the new row
                ' uses that table's schema. The code is saved before the association and link rows
                ' that reference its GUID.
                drSwitchFeatureCode = dtSwitchFeatureCode.NewRow
                switchFeatureCode_GUID = System.Guid.NewGuid
                drSwitchFeatureCode(switchFeatureCode.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.GUID)) = switchFeatureCode_GUID
                drSwitchFeatureCode(switchFeatureCode.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_GUID)) = switchFeature_GUID
                drSwitchFeatureCode(switchFeatureCode.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Switch_Type)) = Switch_TechnologyType
                drSwitchFeatureCode(switchFeatureCode.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_Category)) = cardTypeN
                drSwitchFeatureCode(switchFeatureCode.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name)) = switchFeatureCode_ManufacturerFeatureName
                drSwitchFeatureCode(switchFeatureCode.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.IsAutoGeneratedFromDualFeatureCode)) = False
                dtSwitchFeatureCode.Rows.Add(drSwitchFeatureCode)
                UpdateSwitchFeatureCodeTable(dtSwitchFeatureCode)

                ' Ties the new code to the software base GUID read from the switch record.
                drSwitchFeatureSoftwareAssociation = dtSwitchFeatureSoftwareAssociation.NewRow
                drSwitchFeatureSoftwareAssociation(switchFeatureSoftwareAssociation.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID)) = SoftwareBase_GUID
                drSwitchFeatureSoftwareAssociation(switchFeatureSoftwareAssociation.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID)) = switchFeatureCode_GUID
                dtSwitchFeatureSoftwareAssociation.Rows.Add(drSwitchFeatureSoftwareAssociation)
                UpdateSwitchFeatureSoftwareAssociationTable(dtSwitchFeatureSoftwareAssociation)

                drSetButtonFeatures = dtSetButtonFeatures.NewRow
                drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.SwitchFeatureGUID)) = switchFeature_GUID
                drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.SetButtonGUID)) = setButton_GUID
                drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.SwitchFeatureCodeGUID)) = switchFeatureCode_GUID
                If dummyState <> "" Then
                    drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.Switch_Feature_Text)) = dummyState
                Else
                    drSetButtonFeatures(setButtonFeatures.Fn(Unique.CAIRS.Common.Schema.SetButtonFeatures.Fields.Switch_Feature_Text)) = ""
                End If
                dtSetButtonFeatures.Rows.Add(drSetButtonFeatures)
                UpdateSetButtonFeaturesTable(dtSetButtonFeatures)

            End If

        Next
    End Sub
    ''' <summary>
    ''' Writes the directory line that puts the set's directory number on the given button. When
    ''' either flag is True, the button's existing line is updated in place; otherwise a new line
    ''' with a fresh GUID and the install date is inserted.
    ''' </summary>
    Private Sub SetDeviceAdd_NotSameButtonNumberAssigned(ByVal drCairsSetDevice As DataRow,
                                                         ByVal setButton_GUID As System.Guid,
                                                         ByVal directoryLineProperties_GUID As System.Guid,
                                                         ByVal sameMainListedButtonNumberAssigned As Boolean,
                                                         ByVal sameNonMainListedButtonNumberAssigned As Boolean,
                                                         ByVal installDate As Date,
                                                         ByVal parentBilledAssignmentGUID As System.Guid)

        Dim svList As New Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList

        Dim setMain_GUID As System.Guid = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SetDeviceMainGUID))
        Dim directoryNumber_GUID As System.Guid = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.DirectoryNumberGUID))
        ' The pilot number goes through GuidHelper.ObjectToGuid, and both branches write it only
        ' when the result is not Guid.Empty.
        Dim pilotNumber_GUID As System.Guid = GuidHelper.ObjectToGuid(drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.PilotNumber_DirectoryNumberGUID)))
        Dim CLID As String = drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number))
        Dim hideNumberFromCallerID As Byte = ConvHelper.TryByte(drCairsSetDevice(svList.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.HideNumberFromCallerID)), 0)

        Dim dtDirectoryLine As DataTable
        Dim drDirectoryLine As DataRow
        Dim directoryLine As New Unique.CAIRS.Common.Schema.DirectoryLine
        Dim directoryLine_GUID As System.Guid

        ' The update path needs a directory line already linked to setButton_GUID, since Rows(0)
        ' throws on an empty result. Install_Date and SetButtonGUID keep their stored values
        ' there.
        If sameMainListedButtonNumberAssigned = True Or sameNonMainListedButtonNumberAssigned = True Then
            dtDirectoryLine = GetDirectoryLine_SetButtonGUID(setButton_GUID)
            drDirectoryLine = dtDirectoryLine.Rows(0)
            directoryLine_GUID = setMain_GUID
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)) = directoryNumber_GUID
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.DirLinePropsGUID)) = directoryLineProperties_GUID
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.HideNumberFromCallerID)) = hideNumberFromCallerID
            ' When updating, the pilot number is written only if it differs from the set's main
            ' GUID. Otherwise the stored pilot value is left unchanged. The insert path below has
            ' no such comparison.
            If setMain_GUID <> pilotNumber_GUID Then
                If pilotNumber_GUID <> Guid.Empty Then
                    drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.PilotNumber_DirectoryNumber_GUID)) = pilotNumber_GUID
                End If
            End If
            UpdateDirectoryLineTable(dtDirectoryLine)
        Else
            ' New line: fresh GUID, directory number, optional pilot number, button, properties,
            ' caller-ID flag and install date, saved in one update call.
            dtDirectoryLine = GetDirectoryLine_Blank()
            drDirectoryLine = dtDirectoryLine.NewRow
            directoryLine_GUID = System.Guid.NewGuid
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.GUID)) = directoryLine_GUID
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)) = directoryNumber_GUID
            If pilotNumber_GUID <> Guid.Empty Then
                drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.PilotNumber_DirectoryNumber_GUID)) = pilotNumber_GUID
            End If
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.SetButtonGUID)) = setButton_GUID
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.DirLinePropsGUID)) = directoryLineProperties_GUID
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.HideNumberFromCallerID)) = hideNumberFromCallerID
            drDirectoryLine(directoryLine.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.Install_Date)) = installDate
            dtDirectoryLine.Rows.Add(drDirectoryLine)
            UpdateDirectoryLineTable(dtDirectoryLine)
        End If


    End Sub
    ''' <summary>
    ''' Runs the EWSD set-device sync for the switch named in the model state. It saves every row
    ''' fetched for that switch, reports success and any newly created feature codes, and writes a
    ''' sync log. It raises UniqueException if an ErrorMsg was left in the model state.
    ''' </summary>
    Private Sub Do_EWSD_SetDeviceUpdateMultipleRecords(ByVal p_modelState As Utilities.ModelState)

        ' Both values come from the model state's hashtable under the keys "SwitchGUID" and
        ' "DoNotDeleteCairsOnlyRec".
        Dim switchGroup_GUID As System.Guid = p_modelState.HashTable("SwitchGUID")
        Dim dontDeleteCairsOnly As Boolean = p_modelState.HashTable("DoNotDeleteCairsOnlyRec")

        Dim switchSync_EWSD_SetDevice As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice
        Dim dtMultiSwitchSync As DataTable
        Dim switchTechnologyType As Byte
        Dim newSwitchDataSyncLogKey As Integer

        dtMultiSwitchSync = GetMultiSwitchSync_EWSD_SetDevice_DAO(switchGroup_GUID, dontDeleteCairsOnly)
        ' A fixed technology type, used here only as the argument to SaveDataSyncLog.
        switchTechnologyType = 102

        If dtMultiSwitchSync.Rows.Count > 0 Then
            ' newSwitchDataSyncLogKey starts at 0 and is passed to the save routine before
            ' SaveDataSyncLog receives it.
            EWSD_SaveSetDeviceMultipleRecords(p_modelState, dtMultiSwitchSync, switchGroup_GUID, newSwitchDataSyncLogKey)
            ' The status is set to FinishedSuccessful before the ErrorMsg check below, so a later
            ' throw follows a success status already written into the model state.
            p_modelState.HashTable("StatusCode") = Unique.DTO.Table.SwitchRequest.ProcessStatus.FinishedSuccessful
            ' m_FeatureInfo is the list SetDeviceAddSwitchFeatures appends unknown feature names
            ' to. It is not cleared here, so it reports whatever the field holds.
            If m_FeatureInfo <> "" Then
                p_modelState.HashTable("RequestDetails") = "IMPORTANT! Notify Cairs Administrator of new feature codes added from Switch into Cairs. " & m_FeatureInfo
            End If
            SaveDataSyncLog(p_modelState, switchGroup_GUID, newSwitchDataSyncLogKey, switchTechnologyType)
        End If

        ' This check runs whether or not any rows were fetched. A non-empty message becomes a
        ' UniqueException after the sync log has been saved.
        If p_modelState.HashTable("ErrorMsg") IsNot Nothing Then
            Dim tmpstr As String = p_modelState.HashTable("ErrorMsg")
            If tmpstr <> "" Then
                Throw New Utilities.UniqueException(tmpstr)
            End If
        End If

    End Sub

End Class
