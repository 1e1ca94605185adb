' Defines the field layout of the SwitchSyncNSetDeviceList view, plus the field list, metadata and
' SELECT text of the SwitchSyncKeyFeatureList view. For the device list, GetFields maps columns of
' the SwitchSyncNSetMain view and of the feature, feature-code, button-text, pickup-group and
' intercom tables to view fields named after the Fields enum. It then adds a long run of typed
' NULL columns, and the default ViewFieldItem property finds a field by its enum name. For the key
' feature list, ViewFields builds the field collection once per instance, and
' CreateViewSelectQueryText turns it into a SELECT list over five inner-joined tables, filtered to
' one feature category. Both classes keep their fields in m_DbFields and take each view name from
' an enum member's ToString, so enum names and field names must stay in step.
Imports Unique.Meta

Namespace Schema
Partial Public Class View

    Partial Public Class SwitchSyncNSetDeviceList
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition
        ''' <summary>
        ''' Each entry maps a source column to a view field named by the Fields enum's ToString.
        ''' ViewFieldItem looks fields up by that name, so each name must match an enum member
        ''' exactly.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            ' These schema objects only supply the table or view names and the column names passed
            ' to the DBField constructors below. Nothing else is read from them, and no query is
            ' run through them here.
            Dim oCallPickUpGroupMember As New CallPickUpGroupMember
            ' The call pickup group table is the source of the pickup group name that this view
            ' exposes under a different field name further down.
            Dim oCallPickUpGroup As New CallPickUpGroup
            Dim oPortDetailF3Schema As New PortDetail
            Dim oSetFeatureName_Text As New SetButtonFeatures
            ' The feature table supplies Feature_Name. The feature code table on the next line
            ' supplies both Manufacturer_Feature_Name and the field exposed as Category.
            Dim oSwitchFeatureName As New SwitchFeature
            Dim oFeatureCode As New SwitchFeatureCode
            ' The main view is the source of most columns that carry real values. Because it is a
            ' view, its ViewName, not a TableName, is passed as the source of those fields.
            Dim oView_SwitchSyncNSetMain As New View.SwitchSyncNSetMain
            ' The intercom group and its member table supply Intercom_GroupName and
            ' Intercom_Address. These are the only intercom values in this view that are not NULL.
            Dim oOICDetails As New IntercomGroup
            Dim oOICGroupMemberDetails As New IntercomGroupMember

            ' This replaces any cached collection on every call, so the fields come back fresh
            ' each time.
            m_DbFields = New Utilities.DBFieldCollection
            ' Each DBField takes the source table or view, the source column, the name the field
            ' has in this view, and its .NET type. The third argument is always a Fields member's
            ' ToString, which is what lets ViewFieldItem find the field again by enum member.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.DirectoryLineGUID), SwitchSyncNSetDeviceList.Fields.DirectoryLineGUID.ToString, GetType(Guid)))
            ' NumberPlanListingGUID, like DirectoryLineGUID above, is a plain Guid column with no
            ' relationship argument attached.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.NumberPlanListingGUID), SwitchSyncNSetDeviceList.Fields.NumberPlanListingGUID.ToString, GetType(Guid)))
            ' The fifth argument attaches a relationship to the site schema. Site.GUIDRelationship
            ' is read here without any argument, unlike the SetType and class-code relationships
            ' further down.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.SiteGUID), SwitchSyncNSetDeviceList.Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship))
            ' SwitchGUID carries no relationship argument, so, unlike SiteGUID on the line above,
            ' it is defined only as a source column and a type.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.SwitchGUID), SwitchSyncNSetDeviceList.Fields.SwitchGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Port_Name), SwitchSyncNSetDeviceList.Fields.Port_Name.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Directory_Number), SwitchSyncNSetDeviceList.Fields.Directory_Number.ToString, GetType(String)))
            ' PrimaryDirectoryLineListingGUID is a real Guid column from the main view.
            ' PrimaryDirectoryLineListing, further down, is a separate String placeholder that is
            ' NULL in every row.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.PrimaryDirectoryLineListingGUID), SwitchSyncNSetDeviceList.Fields.PrimaryDirectoryLineListingGUID.ToString, GetType(Guid)))
            ' SetGUID, SetTypeGUID and SetTemplateGUID all come from the main view. Only the type
            ' and template fields are given relationship arguments.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.SetGUID), SwitchSyncNSetDeviceList.Fields.SetGUID.ToString, GetType(Guid)))
            ' This relationship takes "Set_Type_Name", while the class-code relationships below
            ' take a label or an empty string.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.SetTypeGUID), SwitchSyncNSetDeviceList.Fields.SetTypeGUID.ToString, GetType(Guid), SetType.GUIDRelationship("Set_Type_Name")))
            ' SetTemplate.GUIDRelationShip is read as a property with no label, while the SetType
            ' relationship above is called with a column name.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.SetTemplateGUID), SwitchSyncNSetDeviceList.Fields.SetTemplateGUID.ToString, GetType(Guid), SetTemplate.GUIDRelationShip))
            ' Set_Name_In_Switch is a String taken directly from the main view, with no
            ' relationship and no renaming beyond the enum member name.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Set_Name_In_Switch), SwitchSyncNSetDeviceList.Fields.Set_Name_In_Switch.ToString, GetType(String)))
            ' Set_Category, Button_Number and Call_Appearance_Number are typed Byte, so consumers
            ' of these fields expect whole values from 0 to 255.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Set_Category), SwitchSyncNSetDeviceList.Fields.Set_Category.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Button_Number), SwitchSyncNSetDeviceList.Fields.Button_Number.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Call_Appearance_Number), SwitchSyncNSetDeviceList.Fields.Call_Appearance_Number.ToString, GetType(Byte)))
            ' The three voice class-code fields pass an empty label, and the three data fields
            ' below reuse the same three relationship classes with a label. For example,
            ' LineClassCodeGUID and DataLineClassCodeGUID both relate to SwitchLineClassCode, and
            ' the label string is the only argument that differs between the two relationships.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.LineClassCodeGUID), SwitchSyncNSetDeviceList.Fields.LineClassCodeGUID.ToString, GetType(Guid), SwitchLineClassCode.GUIDRelationship("")))
            ' LCC_Access and LCC_Restriction hold GUIDs related to the class-of-service and
            ' class-of-restriction schemas respectively, not code text.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.LCC_Access), SwitchSyncNSetDeviceList.Fields.LCC_Access.ToString, GetType(Guid), SwitchClassOfService.GUIDRelationship("")))
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.LCC_Restriction), SwitchSyncNSetDeviceList.Fields.LCC_Restriction.ToString, GetType(Guid), SwitchClassOfRestriction.GUIDRelationship("")))
            ' The data counterparts follow the voice ones in the same order: line class code, then
            ' access, then restriction. Each one is paired with the same relationship class as its
            ' voice twin.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.DataLineClassCodeGUID), SwitchSyncNSetDeviceList.Fields.DataLineClassCodeGUID.ToString, GetType(Guid), SwitchLineClassCode.GUIDRelationship("Data Line Class Code")))
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Data_LCC_Access), SwitchSyncNSetDeviceList.Fields.Data_LCC_Access.ToString, GetType(Guid), SwitchClassOfService.GUIDRelationship("Data Class Of Service")))
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Data_LCC_Restriction), SwitchSyncNSetDeviceList.Fields.Data_LCC_Restriction.ToString, GetType(Guid), SwitchClassOfRestriction.GUIDRelationship("Data Class Of Restriction")))
            ' The feature, feature code, button text, pickup and intercom columns come from
            ' tables, not from the main view. So they use TableName instead of ViewName.
            m_DbFields.Add(New Utilities.DBField(oSwitchFeatureName.TableName, oSwitchFeatureName.Fn(SwitchFeature.Fields.Feature_Name), SwitchSyncNSetDeviceList.Fields.Feature_Name.ToString, GetType(String)))
            ' Manufacturer_Feature_Name and the Category field further down both come from the
            ' feature code table, so a row's matched feature code determines both values.
            m_DbFields.Add(New Utilities.DBField(oFeatureCode.TableName, oFeatureCode.Fn(SwitchFeatureCode.Fields.Manufacturer_Feature_Name), SwitchSyncNSetDeviceList.Fields.Manufacturer_Feature_Name.ToString, GetType(String)))
            ' Switch_Feature_Text is the only field taken from the set button features table.
            m_DbFields.Add(New Utilities.DBField(oSetFeatureName_Text.TableName, oSetFeatureName_Text.Fn(SetButtonFeatures.Fields.Switch_Feature_Text), SwitchSyncNSetDeviceList.Fields.Switch_Feature_Text.ToString, GetType(String)))
            ' The source column is Feature_Category, but the view field is Category. Lookups must
            ' use the view name.
            m_DbFields.Add(New Utilities.DBField(oFeatureCode.TableName, oFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_Category), SwitchSyncNSetDeviceList.Fields.Category.ToString, GetType(Byte)))
            ' FKMName switches back to the main view as its source, between the table-sourced
            ' feature and pickup columns, so its source is the main view's ViewName and not a
            ' table name.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.FKMName), SwitchSyncNSetDeviceList.Fields.FKMName.ToString, GetType(String)))
            ' Call_Pickup_Name is exposed as CallPickUp_GroupName.
            m_DbFields.Add(New Utilities.DBField(oCallPickUpGroup.TableName, oCallPickUpGroup.Fn(CallPickUpGroup.Fields.Call_Pickup_Name), SwitchSyncNSetDeviceList.Fields.CallPickUp_GroupName.ToString, GetType(String)))
            ' Call_Pickup_Name above and Intercom_Name here are exposed as CallPickUp_GroupName
            ' and Intercom_GroupName. That keeps them apart from the CallPickUpGroup and
            ' IntercomGroup fields added later, which are NULL placeholders.
            m_DbFields.Add(New Utilities.DBField(oOICDetails.TableName, oOICDetails.Fn(IntercomGroup.Fields.Intercom_Name), SwitchSyncNSetDeviceList.Fields.Intercom_GroupName.ToString, GetType(String)))
            ' Intercom_Address keeps the same name in this view as the intercom member table's
            ' enum member.
            m_DbFields.Add(New Utilities.DBField(oOICGroupMemberDetails.TableName, oOICGroupMemberDetails.Fn(IntercomGroupMember.Fields.Intercom_Address), SwitchSyncNSetDeviceList.Fields.Intercom_Address.ToString, GetType(String)))
            ' CXGRP is read as a String, while RAX on the next line is an Integer. Both come from
            ' the main view.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.CXGRP), SwitchSyncNSetDeviceList.Fields.CXGRP.ToString, GetType(String)))
            ' RAX is typed Integer, wider than the Byte columns around it. Its placeholder
            ' counterpart Value_RAX further down is declared Int32, the same type.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.RAX), SwitchSyncNSetDeviceList.Fields.RAX.ToString, GetType(Integer)))
            ' RingType is exposed as Ring_Type, with an underscore, to match the enum member.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.RingType), SwitchSyncNSetDeviceList.Fields.Ring_Type.ToString, GetType(String)))
            ' Columns the switch sync DAOs (018) read and write on this view's rows; no table behind the
            ' view holds them, so they come back NULL (Card_Type, PortGUID and SetMainGUID come from the main view).
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ACDGroup.ToString, GetType(String)))
            ' The type argument still matters for these NULL columns, because it is the only place
            ' where the field's .NET type is recorded. For example, AlertGroupGUID here is Guid
            ' while ACDGroup above is String, although both carry NULL.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.AlertGroupGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.AllowedFeatures.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.AnnexGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.AnnouncementMessageGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Attributes.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.BillingGroup.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ButtonLayout.ToString, GetType(String)))
            ' ButtonPosition, like the other position, count and index placeholders typed Byte, is
            ' declared for whole values from 0 to 255 even though it is NULL here.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ButtonPosition.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ButtonSetGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.CAIRSDirectoryID.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.CabinetGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.CairsAssignment.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.CairsPort.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.CairsPortSet.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.CallPickUpGroup.ToString, GetType(String)))
            ' CardType is fed from the main view's Card_Type column and sits at its enum position
            ' among the placeholders. Its view name drops the underscore that the source member
            ' has.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.Card_Type), SwitchSyncNSetDeviceList.Fields.CardType.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ComponentPath.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ControlReportingUnitName.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ControlReportingUnitNumber.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ControlReportingUnitType.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.CustomText_Guid.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DEVICEPIM.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DIALPLANDN_GUID2.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DIRECTORYNUMBERINDEX.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DataSwitchLineClassCodeGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DeviceCategory.ToString, GetType(Byte)))
            ' DeviceGUID and Device_Guid are two separate keys, since the underscore makes the
            ' strings differ. The same holds for pairs such as DirectoryNumberGUID and
            ' DirectoryNumber_GUID, SetDeviceGUID and SetDevice_GUID, and SetMainGUID and
            ' SetMain_Guid.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DeviceGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Device_Guid.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Device_Name.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DialPlanDN_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DirectoryNum.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DirectoryNumberGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DirectoryNumber_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DisplayName.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.DisplayPosition.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.EnterpriseDevComment.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.EnterpriseGroupList.ToString, GetType(String)))
            ' FEATUREKEYMAP_NAME and FeatureKeyMapName likewise differ by an underscore, so both
            ' fit in the collection. Both are NULL placeholders, while FKMName above carries the
            ' main view's value.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.FEATUREKEYMAP_NAME.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.FeatureKeyMapName.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Floor_Name.ToString, GetType(String)))
            ' The field named GUID is itself a placeholder, so it is NULL in every row. The Guid
            ' fields that carry values are the ones taken from the main view, such as SetGUID and
            ' PortGUID.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.GUID_SetMain.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.GUID_SetType.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.HardwareGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.HardwareTypeGUID.ToString, GetType(Guid)))
            ' HideNumberFromCallerID is typed Byte rather than Boolean, as are IsAnalog and
            ' IsOnExt near the end of the list.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.HideNumberFromCallerID.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.HotlineGroup.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.IncomingCoverageNumberOfRings.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.InterComgroupString.ToString, GetType(String)))
            ' IntercomGroup is a NULL placeholder, distinct from the Intercom_GroupName field that
            ' is filled from the intercom group table.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.IntercomGroup.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.InvestigationAlert.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.LINECLASSCODECODE.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Language_Guid.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.LastSyncSwitchButtonGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.LastSyncSwitchPortGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.LastSyncSwitchSetGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.LastSyncTerminationCheckout.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.LineGroupGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Location.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ManualInstrumentText.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ManualInstruments.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.MeridianSetDeviceID.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.MinimumGroupNumber.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.MpNode.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Number.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.NumberMatching.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Number_Guid.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Number_of_Side.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.OCAButtonLabel.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.OCACaptionText.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ORIGINAL_LINECLASSCODE_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.OSNTeam_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.OutgoingCoverageCustomMessage.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PIMStringUsed.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PageVariant.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PagingGroupGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ParentButtonNumber.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ParentSetGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PhysicalTerminationPoint.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PilotNumber_DirectoryNumberGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Port.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PortAssignment.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PortCount.ToString, GetType(Byte)))
            ' PortGUID is one of the few real columns among the placeholders. It is added at its
            ' enum position, so the collection order still matches the Fields enum.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.PortGUID), SwitchSyncNSetDeviceList.Fields.PortGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PortNumber.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PortSetGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PortSetTypeSwitch.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PortString.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PortType.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Port_OFCV.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Port_Type_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Port_Type_Order.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PrimaryDirectoryLineListing.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.PriorityMode.ToString, GetType(String)))
            ' ProfileDigit is declared Int32. It is one of only two placeholders typed as a 32-bit
            ' integer, and Value_RAX is the other.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ProfileDigit.ToString, GetType(Int32)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ProgrammableButtons.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Quantity.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.RSTModeCode.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.RebootPriority.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.RingingGroup.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.RoutingDestination.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SETTYPE_FEATUREKEYMAP_NAME.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SHAREDDN.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.ScheduleProfileGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SelectedAlertGroupGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetButtonNumber.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetDevice.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetDeviceButtonSetting.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetDeviceGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetDeviceMainGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetDevice_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetKey.ToString, GetType(String)))
            ' SetMainGUID is filled from the main view, while SetMain_Guid on the next line is
            ' NULL. A caller must pick the Fields member for the column it actually needs.
            m_DbFields.Add(New Utilities.DBField(oView_SwitchSyncNSetMain.ViewName, oView_SwitchSyncNSetMain.Fn(SwitchSyncNSetMain.Fields.SetMainGUID), SwitchSyncNSetDeviceList.Fields.SetMainGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetMain_Guid.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetTypeInSetTemplate.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SetType_Int.ToString, GetType(Byte)))
            ' Site is a NULL Guid placeholder, separate from the related SiteGUID field at the top
            ' and from the SiteText and SiteType strings that follow.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Site.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SiteText.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SiteType.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SupressProtection.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchDeviceGuid.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchFeatureGroupName.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchFeatureString.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchLineTypeGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchOSNTeam_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchReports_EWSD_SetDevice_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchReports_EWSD_SetDevice_SetGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Switch_DataLcc.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Switch_Guid2.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Switch_LCC.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Switch_MAC_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Switch_TName.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.TAG_Guid.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.TranslationCode.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.UnitType_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.UnitType_Name.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_CallAppNum.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_Extension_Number.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_FKM.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_Features.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_Floor_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_Intercom.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_MAC_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_Pickup_Group.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_RAX.ToString, GetType(Int32)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_STN.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Value_Set_Name.ToString, GetType(String)))
            ' dirGUID ends the near-alphabetical run of placeholders. Its lower-case start has no
            ' effect on the key, which is the member name exactly as written.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.dirGUID.ToString, GetType(Guid)))
            ' The placeholders from here to the end follow the last block of Fields members in the
            ' same order, so the collection stays aligned with the enum up to its final member.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Add_Equips_Listing.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Button_Labels.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.CCS7_Link_Set.ToString, GetType(String)))
            ' In_Service_Date, Purged_Date and Termination_Date are the only DateTime fields in
            ' this view.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.In_Service_Date.ToString, GetType(DateTime)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Incomplete_Attribute.ToString, GetType(String)))
            ' IsAnalog and IsOnExt are typed Byte, so their values are declared as numbers rather
            ' than Boolean.
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.IsAnalog.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.IsOnExt.ToString, GetType(Byte)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Is_Button_Created_Attribute.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.On_Order_Attribute.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Primary_Request_Type_Attribute.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Purged_Date.ToString, GetType(DateTime)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Scre_Usage.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Secondary_Dir_Line_Listing.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Set_Type.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchSyncExtension.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchSyncSetDirectoryNumberDetailGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchSyncSetMainGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchSyncSetPortGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.SwitchSyncSetPosition.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Sync_ActionType.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Termination_Date.ToString, GetType(DateTime)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Ticket_Phase.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", SwitchSyncNSetDeviceList.Fields.Volume_Provisioned.ToString, GetType(String)))
            ' The method returns the same collection it has just stored in m_DbFields, so the
            ' caller and the field share one instance. It holds 203 fields, one for each of the
            ' 203 Fields members, in enum order.
            Return m_DbFields

        End Function

        ''' <summary>
        ''' Member names are the view's field names, because GetFields keys each field by ToString.
        ''' Renaming a member breaks the lookup in ViewFieldItem unless GetFields is changed to
        ''' match.
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' Members are numbered implicitly from 0, so DirectoryLineGUID is 0, and inserting a
            ''' member shifts the value of every member after it. Lookups go through ToString, so
            ''' that shift does not affect them.
            ''' </summary>
            DirectoryLineGUID
            NumberPlanListingGUID
            SiteGUID
            SwitchGUID
            Port_Name
            Directory_Number
            PrimaryDirectoryLineListingGUID
            SetGUID
            ''' <summary>
            ''' SetTypeGUID, SetTemplateGUID and the six class-code members from LineClassCodeGUID
            ''' to Data_LCC_Restriction get relationship arguments in GetFields. Together with
            ''' SiteGUID, these nine are the only related fields in the view.
            ''' </summary>
            SetTypeGUID
            SetTemplateGUID
            Set_Name_In_Switch
            Set_Category
            Button_Number
            Call_Appearance_Number
            LineClassCodeGUID
            LCC_Access
            LCC_Restriction
            DataLineClassCodeGUID
            Data_LCC_Access
            Data_LCC_Restriction
            ''' <summary>
            ''' Feature_Name through Intercom_Address are the members whose columns come from tables
            ''' rather than from the main view. FKMName is the one exception in that range, and it
            ''' comes from the main view.
            ''' </summary>
            Feature_Name
            Manufacturer_Feature_Name
            Switch_Feature_Text
            Category
            FKMName
            CallPickUp_GroupName
            Intercom_GroupName
            Intercom_Address
            ''' <summary>
            ''' CXGRP, RAX and Ring_Type are the last members with a real source before the
            ''' placeholder block begins at ACDGroup.
            ''' </summary>
            CXGRP
            RAX
            Ring_Type
            ''' <summary>
            ''' ACDGroup starts the placeholder members. They run in near-alphabetical order up to
            ''' dirGUID, and GetFields adds them in exactly this order.
            ''' </summary>
            ACDGroup
            AlertGroupGUID
            AllowedFeatures
            AnnexGUID
            AnnouncementMessageGUID
            Attributes
            BillingGroup
            ButtonLayout
            ButtonPosition
            ButtonSetGUID
            CAIRSDirectoryID
            CabinetGUID
            CairsAssignment
            CairsPort
            CairsPortSet
            CallPickUpGroup
            ''' <summary>
            ''' CardType is the view name of the main view's Card_Type column. No member in this
            ''' enum is spelled Card_Type.
            ''' </summary>
            CardType
            ComponentPath
            ControlReportingUnitName
            ControlReportingUnitNumber
            ControlReportingUnitType
            CustomText_Guid
            DEVICEPIM
            DIALPLANDN_GUID2
            DIRECTORYNUMBERINDEX
            DataSwitchLineClassCodeGUID
            DeviceCategory
            DeviceGUID
            Device_Guid
            Device_Name
            DialPlanDN_GUID
            DirectoryNum
            DirectoryNumberGUID
            DirectoryNumber_GUID
            DisplayName
            DisplayPosition
            EnterpriseDevComment
            EnterpriseGroupList
            FEATUREKEYMAP_NAME
            FeatureKeyMapName
            Floor_Name
            ''' <summary>
            ''' GUID is an ordinary member here. In this view it maps to a NULL placeholder rather
            ''' than to a key column.
            ''' </summary>
            GUID
            GUID_SetMain
            GUID_SetType
            HardwareGUID
            HardwareTypeGUID
            HideNumberFromCallerID
            HotlineGroup
            IncomingCoverageNumberOfRings
            InterComgroupString
            IntercomGroup
            InvestigationAlert
            LINECLASSCODECODE
            Language_Guid
            LastSyncSwitchButtonGUID
            LastSyncSwitchPortGUID
            LastSyncSwitchSetGUID
            LastSyncTerminationCheckout
            LineGroupGUID
            Location
            ManualInstrumentText
            ManualInstruments
            MeridianSetDeviceID
            MinimumGroupNumber
            MpNode
            Number
            NumberMatching
            Number_Guid
            Number_of_Side
            OCAButtonLabel
            OCACaptionText
            ORIGINAL_LINECLASSCODE_GUID
            OSNTeam_GUID
            OutgoingCoverageCustomMessage
            PIMStringUsed
            PageVariant
            PagingGroupGUID
            ParentButtonNumber
            ParentSetGUID
            PhysicalTerminationPoint
            PilotNumber_DirectoryNumberGUID
            Port
            PortAssignment
            PortCount
            PortGUID
            PortNumber
            PortSetGUID
            PortSetTypeSwitch
            PortString
            PortType
            Port_OFCV
            Port_Type_GUID
            Port_Type_Order
            PrimaryDirectoryLineListing
            PriorityMode
            ProfileDigit
            ProgrammableButtons
            Quantity
            RSTModeCode
            RebootPriority
            RingingGroup
            RoutingDestination
            SETTYPE_FEATUREKEYMAP_NAME
            SHAREDDN
            ScheduleProfileGUID
            SelectedAlertGroupGUID
            SetButtonNumber
            SetDevice
            SetDeviceButtonSetting
            SetDeviceGUID
            SetDeviceMainGUID
            SetDevice_GUID
            SetKey
            ''' <summary>
            ''' SetMainGUID and SetMain_Guid are separate members, and only the first has a value in
            ''' the view.
            ''' </summary>
            SetMainGUID
            SetMain_Guid
            SetTypeInSetTemplate
            SetType_Int
            Site
            SiteText
            SiteType
            SupressProtection
            SwitchDeviceGuid
            SwitchFeatureGroupName
            SwitchFeatureString
            SwitchLineTypeGUID
            SwitchOSNTeam_GUID
            SwitchReports_EWSD_SetDevice_GUID
            SwitchReports_EWSD_SetDevice_SetGUID
            Switch_DataLcc
            Switch_Guid2
            Switch_LCC
            Switch_MAC_GUID
            Switch_TName
            TAG_Guid
            TranslationCode
            UnitType_GUID
            UnitType_Name
            Value_CallAppNum
            Value_Extension_Number
            Value_FKM
            Value_Features
            Value_Floor_GUID
            Value_Intercom
            Value_MAC_GUID
            Value_Pickup_Group
            Value_RAX
            Value_STN
            Value_Set_Name
            dirGUID
            ' Columns the client's switch sync import (001 Frm_SwitchSyncImport, Frm_SwitchSyncImport_NeedData) names; nullable, added under the session-8 ruling.
            Add_Equips_Listing
            Button_Labels
            CCS7_Link_Set
            In_Service_Date
            Incomplete_Attribute
            IsAnalog
            IsOnExt
            Is_Button_Created_Attribute
            On_Order_Attribute
            Primary_Request_Type_Attribute
            Purged_Date
            Scre_Usage
            Secondary_Dir_Line_Listing
            Set_Type
            SwitchSyncExtension
            SwitchSyncSetDirectoryNumberDetailGUID
            SwitchSyncSetMainGUID
            SwitchSyncSetPortGUID
            SwitchSyncSetPosition
            Sync_ActionType
            Termination_Date
            Ticket_Phase
            ''' <summary>
            ''' Volume_Provisioned is the final member and the last field GetFields adds. A new
            ''' member needs a matching Add in GetFields, or ViewFieldItem will not find it.
            ''' </summary>
            Volume_Provisioned
        End Enum


        ''' <summary>
        ''' This fills the cache on first use, so indexing works even if GetFields has not been
        ''' called yet.
        ''' </summary>
        Default ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                ' m_DbFields is replaced only while it is still Nothing. A list that GetFields has
                ' already built is reused rather than rebuilt.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' The key is the enum member's name. For example, obj(Fields.Category) looks up
                ' "Category", which GetFields gave to the feature code's Feature_Category column.
                ' Every Fields member has a matching entry, because GetFields adds exactly one
                ' field per member.
                Return m_DbFields.Item(whichField.ToString)
            End Get

        End Property

        ''' <summary>
        ''' Every instance returns the same shared name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' ViewNameShared is the constant "SwitchSyncNSetDeviceList", so the view's name
                ' matches its class name. Both IClsDataDefinition.TableOrViewName and
                ' IClsDatabaseView.ViewName resolve to it.
                Return ViewNameShared
            End Get
        End Property
    End Class

    Partial Public Class SwitchSyncKeyFeatureList
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' This tags the view with the "Switch" action class.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            ' A new MetaSchemaProperties is created on each call, so callers each receive their
            ' own instance and cannot change one another's.
            Dim oMetaProperties As New DBSchema.MetaSchemaProperties
            ' "Switch" is the only action class added. The switch script views in this group add
            ' the same single value.
            oMetaProperties.ActionClass.Add("Switch")
            Return oMetaProperties
        End Function

        ''' <summary>
        ''' The query starts from the feature key map index and inner joins the feature code, the
        ''' feature, the key map and its switch. Index rows with no match in any of these are
        ''' dropped.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Each schema object is used only for its TableName and for the qualified column
                ' names its Fn returns in the joins below.
                Dim oFKMAIndex As New FeatureKeyMapFeatIndex, oFeatureCode As New SwitchFeatureCode, oFeatureName As New SwitchFeature
                Dim oFKM As New FeatureKeyMap, oSwitch As New Switch
                ' vf receives each field of ViewFields in turn, so the SELECT list has one entry
                ' per field, in collection order.
                Dim vf As Utilities.DBField
                ' 1500 is only the starting capacity. The builder grows if the text is longer.
                Dim blnNeedsComma As Boolean, q As New Text.StringBuilder(1500)

                q.Append("SELECT ")
                ' A comma goes before every field except the first.
                For Each vf In ViewFields
                    ' For three fields the text becomes SELECT a,b,c. The flag is False for the
                    ' first field and True afterwards, so no comma leads or trails.
                    If blnNeedsComma Then q.Append(",")
                    ' Each field writes its own source-and-alias text for the given database type,
                    ' so the same field list can produce SQL for different database types.
                    q.Append(vf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    blnNeedsComma = True
                Next
                ' The feature key map index is the driving table. Each row is one feature placed
                ' in a key map.
                q.Append(FROM)
                q.Append(oFKMAIndex.TableName)
                q.Append(INNERJOIN)
                q.Append(oFeatureCode.TableName)
                q.Append([ON])
                ' The index's FeatureGUID matches the code's Feature_GUID, so a feature with codes
                ' for several switch types matches each of them at this point. The switch-type
                ' condition on the last join narrows this down.
                q.Append(oFKMAIndex.Fn(FeatureKeyMapFeatIndex.Fields.FeatureGUID, True))
                q.Append("=")
                q.Append(oFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_GUID, True))
                ' Feature codes and features share the feature GUID. The code's Feature_GUID is
                ' the key here.
                q.Append(INNERJOIN)
                q.Append(oFeatureName.TableName)
                q.Append([ON])
                ' The feature table is joined on the same code column as the first join, so
                ' FeatureGUID, Feature_GUID and the feature's GUID hold the same value in each
                ' result row.
                q.Append(oFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_GUID, True))
                q.Append("=")
                q.Append(oFeatureName.Fn(SwitchFeature.Fields.GUID, True))
                ' This links the index row to the key map that owns it.
                q.Append(INNERJOIN)
                q.Append(oFKM.TableName)
                q.Append([ON])
                q.Append(oFKMAIndex.Fn(FeatureKeyMapFeatIndex.Fields.FkmGUID, True))
                q.Append("=")
                ' Every join here passes True to Fn, which is the form this file uses for join
                ' conditions. Field definitions in the other views pass False instead.
                q.Append(oFKM.Fn(FeatureKeyMap.Fields.GUID, True))
                ' The switch is reached through the key map's RelatedSwitchGUID.
                q.Append(INNERJOIN)
                q.Append(oSwitch.TableName)
                q.Append([ON])
                q.Append(oFKM.Fn(FeatureKeyMap.Fields.RelatedSwitchGUID, True))
                q.Append("=")
                q.Append(oSwitch.Fn(Switch.Fields.GUID, True))
                ' Feature codes exist per switch type. Matching the code's Switch_Type to the
                ' switch's type keeps only the code for that switch, rather than one row for each
                ' type that defines the feature.
                q.Append([AND])
                ' This condition is part of the ON clause of the switch join, linked to the
                ' previous condition by AND. Because the join is inner, it filters rows the same
                ' way a WHERE condition would.
                q.Append(oFeatureCode.Fn(SwitchFeatureCode.Fields.Switch_Type, True))
                q.Append("=")
                q.Append(oSwitch.Fn(Switch.Fields.Switch_Type, True))
                ' Only codes in the key feature category are listed. Other categories are excluded
                ' even when they sit in a key map.
                q.Append(WHERE)
                ' Feature_Category is compared with the Key member of
                ' DTO.Table.SwitchFeatureCode.FeatureCategory. That member is appended as text, so
                ' its string form becomes part of the SQL.
                q.Append(oFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_Category, True))
                q.Append(EQUAL)
                q.Append(DTO.Table.SwitchFeatureCode.FeatureCategory.Key)
                ' The returned text has no ORDER BY, so the order of the rows is left to the
                ' database.
                Return q.ToString
            End Get
        End Property



        ''' <summary>
        ''' The column name in this view is the enum member's name itself, with no table prefix.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                ' Unlike the schema tables' Fn used in the joins above, this one takes no flag
                ' argument and always returns the bare member name.
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' The fields are built on first access and then reused by this instance. The SELECT list
        ''' above reads them through this property, so it builds them if needed.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The Nothing test makes GetFields run once per instance. Later
                ' CreateViewSelectQueryText calls on the same instance read this cached list, so
                ' they produce the same SELECT list in the same order.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                ' The collection itself is returned, not a copy, so any change a caller makes to
                ' it is seen by every later reader on this instance.
                Return m_DbFields
            End Get
        End Property
    End Class
End Class
End Namespace
