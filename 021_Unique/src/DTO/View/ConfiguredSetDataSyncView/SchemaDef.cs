/*
 * Holds compile-time string constants that name one table or view and its fields, so other code
 * can refer to each field through a symbol instead of repeating a literal. TableOrViewName carries
 * the object's name, and every other constant carries one field name. From SetMainGUID to the end,
 * each base name is paired with a companion whose value is the base value with "_CAIRS" appended.
 * The companion is built by constant concatenation, so the two values cannot drift apart. The
 * class has no state or behavior, so there is no call order to respect.
 */
namespace Unique.DTO.View.ConfiguredSetDataSyncView
{
	/// <summary>
	/// Declares no instance members, so the constants are read as SchemaDef.Name. Creating an
	/// instance gives access to nothing extra.
	/// </summary>
	public class SchemaDef
	{
	    /// <summary>
	    /// These are const, so the compiler copies each value into every assembly that references
	    /// it. After changing a value here, those assemblies must be rebuilt, or they keep using
	    /// the old text.
	    /// </summary>
	    public const string TableOrViewName = "ConfiguredSetDataSyncView";
		/// <summary>
		/// GUID, SyncProjectGUID, Processing_State, Record_State and Status below are the only
		/// fields with no "_CAIRS" companion. Code that walks the base/companion pairs has to treat
		/// these five separately.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdSyncProjectGUID = "SyncProjectGUID";
		public const string FdProcessingState = "Processing_State";
		public const string FdRecordState = "Record_State";

	    /// <summary>
	    /// Status is kept apart from the four fields above by a blank line. Like them, it has no
	    /// companion, so it also sits outside the paired series that starts on the next line.
	    /// </summary>
	    public const string FdStatus = "Status";
	    /// <summary>
	    /// From here to the end, each base constant is followed directly by its companion. Keeping
	    /// that adjacency when adding a field makes a missing partner easy to spot.
	    /// </summary>
	    public const string FdSetMainGUID = "SetMainGUID";
	    /// <summary>
	    /// Worked example: FdSetMainGUID is "SetMainGUID", so this evaluates at compile time to
	    /// "SetMainGUID_CAIRS". Editing the base value renames the companion along with it.
	    /// </summary>
	    public const string FdSetMainGUIDCAIRS = FdSetMainGUID + "_CAIRS";
	    public const string FdSiteGUID = "SiteGUID";
	    public const string FdSiteGUIDCAIRS = FdSiteGUID + "_CAIRS";
	    /// <summary>
	    /// Values keep the exact spelling of the stored name. Some use underscores, such as
	    /// "Set_Device_Identifier", and others run words together, such as "SetMainGUID".
	    /// Identifiers drop the underscores in both cases, so check the value, not the identifier,
	    /// when adding or matching a field.
	    /// </summary>
	    public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
	    public const string FdSetDeviceIdentifierCAIRS = FdSetDeviceIdentifier + "_CAIRS";
	    public const string FdSwitchGUID = "SwitchGUID";
	    public const string FdSwitchGUIDCAIRS = FdSwitchGUID + "_CAIRS";
	    public const string FdOrganizationGUID = "OrganizationGUID";
	    public const string FdOrganizationGUIDCAIRS = FdOrganizationGUID + "_CAIRS";
	    public const string FdSubscriberGUID = "SubscriberGUID";
	    public const string FdSubscriberGUIDCAIRS = FdSubscriberGUID + "_CAIRS";
	    /// <summary>
	    /// The value is cased "TCOGuid", unlike the "GUID" ending used elsewhere. Strings are
	    /// compared exactly as written, so making it match the others would change the name it
	    /// refers to.
	    /// </summary>
	    public const string FdTCOGuid = "TCOGuid";
	    public const string FdTCOGuidCAIRS = FdTCOGuid + "_CAIRS";
	    public const string FdSetTemplateGUID = "SetTemplateGUID";
	    public const string FdSetTemplateGUIDCAIRS = FdSetTemplateGUID + "_CAIRS";
	    public const string FdSetTypeGUID = "SetTypeGUID";
	    public const string FdSetTypeGUIDCAIRS = FdSetTypeGUID + "_CAIRS";
	    public const string FdPortName = "Port_Name";
	    public const string FdPortNameCAIRS = FdPortName + "_CAIRS";
	    /// <summary>
	    /// The value "PortDescription" has no underscore, while its neighbor "Port_Name" does. Each
	    /// value follows its own field's spelling, not a shared rule.
	    /// </summary>
	    public const string FdPortDescription = "PortDescription";
	    public const string FdPortDescriptionCAIRS = FdPortDescription + "_CAIRS";
	    public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID";
	    public const string FdFeatureKeyMapGUIDCAIRS = FdFeatureKeyMapGUID + "_CAIRS";
	    public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
	    public const string FdTroubleRestorationPriorityCAIRS = FdTroubleRestorationPriority + "_CAIRS";
	    public const string FdIPAddress = "IP_Address";
	    public const string FdIPAddressCAIRS = FdIPAddress + "_CAIRS";
	    public const string FdMACAddress = "MAC_Address";
	    public const string FdMACAddressCAIRS = FdMACAddress + "_CAIRS";
	    /// <summary>
	    /// Set_Misc_1 through Set_Misc_20 form a numbered series of twenty pairs. The number
	    /// appears in both the identifier and the value, and the suffix goes after the number:
	    /// FdSetMisc7CAIRS is "Set_Misc_7_CAIRS".
	    /// </summary>
	    public const string FdSetMisc1 = "Set_Misc_1";
	    public const string FdSetMisc1CAIRS = FdSetMisc1 + "_CAIRS";
	    public const string FdSetMisc2 = "Set_Misc_2";
	    public const string FdSetMisc2CAIRS = FdSetMisc2 + "_CAIRS";
	    public const string FdSetMisc3 = "Set_Misc_3";
	    public const string FdSetMisc3CAIRS = FdSetMisc3 + "_CAIRS";
	    public const string FdSetMisc4 = "Set_Misc_4";
	    public const string FdSetMisc4CAIRS = FdSetMisc4 + "_CAIRS";
	    public const string FdSetMisc5 = "Set_Misc_5";
	    public const string FdSetMisc5CAIRS = FdSetMisc5 + "_CAIRS";
	    public const string FdSetMisc6 = "Set_Misc_6";
	    public const string FdSetMisc6CAIRS = FdSetMisc6 + "_CAIRS";
	    public const string FdSetMisc7 = "Set_Misc_7";
	    public const string FdSetMisc7CAIRS = FdSetMisc7 + "_CAIRS";
	    public const string FdSetMisc8 = "Set_Misc_8";
	    public const string FdSetMisc8CAIRS = FdSetMisc8 + "_CAIRS";
	    public const string FdSetMisc9 = "Set_Misc_9";
	    public const string FdSetMisc9CAIRS = FdSetMisc9 + "_CAIRS";
	    /// <summary>
	    /// From here the series reaches two-digit numbers. Identifiers such as FdSetMisc1 and
	    /// FdSetMisc10 share a prefix, so a search for the lower number also finds the higher ones.
	    /// </summary>
	    public const string FdSetMisc10 = "Set_Misc_10";
	    public const string FdSetMisc10CAIRS = FdSetMisc10 + "_CAIRS";
	    public const string FdSetMisc11 = "Set_Misc_11";
	    public const string FdSetMisc11CAIRS = FdSetMisc11 + "_CAIRS";
	    public const string FdSetMisc12 = "Set_Misc_12";
	    public const string FdSetMisc12CAIRS = FdSetMisc12 + "_CAIRS";
	    public const string FdSetMisc13 = "Set_Misc_13";
	    public const string FdSetMisc13CAIRS = FdSetMisc13 + "_CAIRS";
	    public const string FdSetMisc14 = "Set_Misc_14";
	    public const string FdSetMisc14CAIRS = FdSetMisc14 + "_CAIRS";
	    public const string FdSetMisc15 = "Set_Misc_15";
	    public const string FdSetMisc15CAIRS = FdSetMisc15 + "_CAIRS";
	    public const string FdSetMisc16 = "Set_Misc_16";
	    public const string FdSetMisc16CAIRS = FdSetMisc16 + "_CAIRS";
	    public const string FdSetMisc17 = "Set_Misc_17";
	    public const string FdSetMisc17CAIRS = FdSetMisc17 + "_CAIRS";
	    public const string FdSetMisc18 = "Set_Misc_18";
	    public const string FdSetMisc18CAIRS = FdSetMisc18 + "_CAIRS";
	    public const string FdSetMisc19 = "Set_Misc_19";
	    public const string FdSetMisc19CAIRS = FdSetMisc19 + "_CAIRS";
	    public const string FdSetMisc20 = "Set_Misc_20";
	    public const string FdSetMisc20CAIRS = FdSetMisc20 + "_CAIRS";
	    /// <summary>
	    /// Set_Name_In_Switch is a separate field from the Switch_Hunt_Group and SwitchGUID fields.
	    /// Each of the three has its own value and its own companion.
	    /// </summary>
	    public const string FdSetNameInSwitch = "Set_Name_In_Switch";
	    public const string FdSetNameInSwitchCAIRS = FdSetNameInSwitch + "_CAIRS";
	    public const string FdHybridDigital = "Hybrid_Digital";
	    public const string FdHybridDigitalCAIRS = FdHybridDigital + "_CAIRS";
	    public const string FdPrimaryNumberButton = "Primary_Number_Button";
	    public const string FdPrimaryNumberButtonCAIRS = FdPrimaryNumberButton + "_CAIRS";
	    /// <summary>
	    /// Coverage_Path_1 and Coverage_Path_2 are two independent fields, each with its own
	    /// companion. They are not one field indexed by number.
	    /// </summary>
	    public const string FdCoveragePath1 = "Coverage_Path_1";
	    public const string FdCoveragePath1CAIRS = FdCoveragePath1 + "_CAIRS";
	    public const string FdCoveragePath2 = "Coverage_Path_2";
	    public const string FdCoveragePath2CAIRS = FdCoveragePath2 + "_CAIRS";
	    public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
	    public const string FdEmergencyResponseLocationGUIDCAIRS = FdEmergencyResponseLocationGUID + "_CAIRS";
	    public const string FdSetButtonGUID = "SetButtonGUID";
	    public const string FdSetButtonGUIDCAIRS = FdSetButtonGUID + "_CAIRS";
	    /// <summary>
	    /// SetGUID, SetMainGUID and the leading GUID field hold three different values: "SetGUID",
	    /// "SetMainGUID" and "GUID". Only the first two have "_CAIRS" companions.
	    /// </summary>
	    public const string FdSetGUID = "SetGUID";
	    public const string FdSetGUIDCAIRS = FdSetGUID + "_CAIRS";
	    public const string FdButtonNumber = "Button_Number";
	    public const string FdButtonNumberCAIRS = FdButtonNumber + "_CAIRS";
	    public const string FdButtonType = "Button_Type";
	    public const string FdButtonTypeCAIRS = FdButtonType + "_CAIRS";
	    public const string FdButtonChannel = "Button_Channel";
	    public const string FdButtonChannelCAIRS = FdButtonChannel + "_CAIRS";
	    public const string FdDirectoryLineGUID = "DirectoryLineGUID";
	    public const string FdDirectoryLineGUIDCAIRS = FdDirectoryLineGUID + "_CAIRS";
	    public const string FdDirectoryNumber = "Directory_Number";
	    public const string FdDirectoryNumberCAIRS = FdDirectoryNumber + "_CAIRS";
	    public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
	    public const string FdPrimaryDirectoryLineListingGUIDCAIRS = FdPrimaryDirectoryLineListingGUID + "_CAIRS";
	    /// <summary>
	    /// DirLinePropsGUID and DirectoryLinePropertiesGUID, declared further down, have different
	    /// values. They name two separate fields, so one cannot stand in for the other.
	    /// </summary>
	    public const string FdDirLinePropsGUID = "DirLinePropsGUID";
	    public const string FdDirLinePropsGUIDCAIRS = FdDirLinePropsGUID + "_CAIRS";
	    /// <summary>
	    /// Trouble_Priority is a separate value from Trouble_Restoration_Priority declared earlier.
	    /// The two pairs are independent.
	    /// </summary>
	    public const string FdTroublePriority = "Trouble_Priority";
	    public const string FdTroublePriorityCAIRS = FdTroublePriority + "_CAIRS";
	    /// <summary>
	    /// Only names are recorded here. Nothing in this class gives a field's data type or format,
	    /// including the fields whose names mention dates.
	    /// </summary>
	    public const string FdYearlyAuditDate = "Yearly_Audit_Date";
	    public const string FdYearlyAuditDateCAIRS = FdYearlyAuditDate + "_CAIRS";
	    public const string FdInstallDate = "Install_Date";
	    public const string FdInstallDateCAIRS = FdInstallDate + "_CAIRS";
	    public const string FdPersonnel = "Personnel";
	    public const string FdPersonnelCAIRS = FdPersonnel + "_CAIRS";
	    public const string FdJobDescription = "Job_Description";
	    public const string FdJobDescriptionCAIRS = FdJobDescription + "_CAIRS";
	    public const string FdOfficeSymbol = "Office_Symbol";
	    public const string FdOfficeSymbolCAIRS = FdOfficeSymbol + "_CAIRS";
	    public const string FdContactPhoneNumber = "Contact_Phone_Number";
	    public const string FdContactPhoneNumberCAIRS = FdContactPhoneNumber + "_CAIRS";
	    public const string FdKeyWord = "Key_Word";
	    public const string FdKeyWordCAIRS = FdKeyWord + "_CAIRS";
	    public const string FdPublicDisplayName = "Public_Display_Name";
	    public const string FdPublicDisplayNameCAIRS = FdPublicDisplayName + "_CAIRS";
	    public const string FdPrivateDisplayName = "Private_Display_Name";
	    public const string FdPrivateDisplayNameCAIRS = FdPrivateDisplayName + "_CAIRS";
	    public const string FdLongDisplayName = "Long_Display_Name";
	    public const string FdLongDisplayNameCAIRS = FdLongDisplayName + "_CAIRS";
	    public const string FdPublishing = "Publishing";
	    public const string FdPublishingCAIRS = FdPublishing + "_CAIRS";
	    public const string FdAltNumber = "Alt_Number";
	    public const string FdAltNumberCAIRS = FdAltNumber + "_CAIRS";
	    /// <summary>
	    /// Directory_Misc_1 through Directory_Misc_10 follow the same numbering scheme as the
	    /// Set_Misc series, but with ten entries instead of twenty. The suffix again follows the
	    /// number, as in "Directory_Misc_3_CAIRS".
	    /// </summary>
	    public const string FdDirectoryMisc1 = "Directory_Misc_1";
	    public const string FdDirectoryMisc1CAIRS = FdDirectoryMisc1 + "_CAIRS";
	    public const string FdDirectoryMisc2 = "Directory_Misc_2";
	    public const string FdDirectoryMisc2CAIRS = FdDirectoryMisc2 + "_CAIRS";
	    public const string FdDirectoryMisc3 = "Directory_Misc_3";
	    public const string FdDirectoryMisc3CAIRS = FdDirectoryMisc3 + "_CAIRS";
	    public const string FdDirectoryMisc4 = "Directory_Misc_4";
	    public const string FdDirectoryMisc4CAIRS = FdDirectoryMisc4 + "_CAIRS";
	    public const string FdDirectoryMisc5 = "Directory_Misc_5";
	    public const string FdDirectoryMisc5CAIRS = FdDirectoryMisc5 + "_CAIRS";
	    public const string FdDirectoryMisc6 = "Directory_Misc_6";
	    public const string FdDirectoryMisc6CAIRS = FdDirectoryMisc6 + "_CAIRS";
	    public const string FdDirectoryMisc7 = "Directory_Misc_7";
	    public const string FdDirectoryMisc7CAIRS = FdDirectoryMisc7 + "_CAIRS";
	    public const string FdDirectoryMisc8 = "Directory_Misc_8";
	    public const string FdDirectoryMisc8CAIRS = FdDirectoryMisc8 + "_CAIRS";
	    public const string FdDirectoryMisc9 = "Directory_Misc_9";
	    public const string FdDirectoryMisc9CAIRS = FdDirectoryMisc9 + "_CAIRS";
	    public const string FdDirectoryMisc10 = "Directory_Misc_10";
	    public const string FdDirectoryMisc10CAIRS = FdDirectoryMisc10 + "_CAIRS";
	    public const string FdCallAppearanceNumber = "Call_Appearance_Number";
	    public const string FdCallAppearanceNumberCAIRS = FdCallAppearanceNumber + "_CAIRS";
	    public const string FdActiveOrSuspended = "Active_Or_Suspended";
	    public const string FdActiveOrSuspendedCAIRS = FdActiveOrSuspended + "_CAIRS";
	    /// <summary>
	    /// This field's value is spelled out in full as "DirectoryLinePropertiesGUID". That keeps
	    /// it distinct from "DirLinePropsGUID" declared above.
	    /// </summary>
	    public const string FdDirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
	    public const string FdDirectoryLinePropertiesGUIDCAIRS = FdDirectoryLinePropertiesGUID + "_CAIRS";
	    /// <summary>
	    /// Six pairs follow for the class-of-service and class-of-restriction GUIDs. Each group has
	    /// a plain form plus Data and Voice forms, and all six values differ.
	    /// </summary>
	    public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
	    public const string FdClassOfServiceGUIDCAIRS = FdClassOfServiceGUID + "_CAIRS";
	    public const string FdClassOfServiceDataGUID = "ClassOfServiceDataGUID";
	    public const string FdClassOfServiceDataGUIDCAIRS = FdClassOfServiceDataGUID + "_CAIRS";
	    public const string FdClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
	    public const string FdClassOfServiceVoiceGUIDCAIRS = FdClassOfServiceVoiceGUID + "_CAIRS";
	    public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
	    public const string FdClassOfRestrictionGUIDCAIRS = FdClassOfRestrictionGUID + "_CAIRS";
	    public const string FdClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
	    public const string FdClassOfRestrictionDataGUIDCAIRS = FdClassOfRestrictionDataGUID + "_CAIRS";
	    public const string FdClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
	    public const string FdClassOfRestrictionVoiceGUIDCAIRS = FdClassOfRestrictionVoiceGUID + "_CAIRS";
	    /// <summary>
	    /// The speed dial group fields carry the number in the middle of the value, as in
	    /// "SwitchSpeedDialGroup1GUID". The companion therefore reads
	    /// "SwitchSpeedDialGroup1GUID_CAIRS".
	    /// </summary>
	    public const string FdSwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
	    public const string FdSwitchSpeedDialGroup1GUIDCAIRS = FdSwitchSpeedDialGroup1GUID + "_CAIRS";
	    public const string FdSwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
	    public const string FdSwitchSpeedDialGroup2GUIDCAIRS = FdSwitchSpeedDialGroup2GUID + "_CAIRS";
	    public const string FdCustomerGroup = "Customer_Group";
	    public const string FdCustomerGroupCAIRS = FdCustomerGroup + "_CAIRS";
	    public const string FdCustomerSubGroup = "Customer_SubGroup";
	    public const string FdCustomerSubGroupCAIRS = FdCustomerSubGroup + "_CAIRS";
	    /// <summary>
	    /// Short uppercase values such as "CXGRP" and "RAX" are used exactly as they stand. The
	    /// companion is built the same way as for any other field, for example "CXGRP_CAIRS".
	    /// </summary>
	    public const string FdCXGRP = "CXGRP";
	    public const string FdCXGRPCAIRS = FdCXGRP + "_CAIRS";
	    public const string FdRAX = "RAX";
	    public const string FdRAXCAIRS = FdRAX + "_CAIRS";
	    public const string FdRingType = "Ring_Type";
	    public const string FdRingTypeCAIRS = FdRingType + "_CAIRS";
	    /// <summary>
	    /// Like every constant here, this holds a field name, "Password", not a value for that
	    /// field.
	    /// </summary>
	    public const string FdPassword = "Password";
	    public const string FdPasswordCAIRS = FdPassword + "_CAIRS";
	    public const string FdProfile = "Profile";
	    public const string FdProfileCAIRS = FdProfile + "_CAIRS";
	    public const string FdFeaturePackageGUID = "FeaturePackageGUID";
	    public const string FdFeaturePackageGUIDCAIRS = FdFeaturePackageGUID + "_CAIRS";
	    public const string FdILNATT = "ILNATT";
	    public const string FdILNATTCAIRS = FdILNATT + "_CAIRS";
	    public const string FdZone = "Zone";
	    public const string FdZoneCAIRS = FdZone + "_CAIRS";
	    public const string FdKeyDialToneFeature = "Key_Dial_Tone_Feature";
	    public const string FdKeyDialToneFeatureCAIRS = FdKeyDialToneFeature + "_CAIRS";
	    /// <summary>
	    /// COSNameGUID and CORNameGUID are separate from the ClassOfServiceGUID and
	    /// ClassOfRestrictionGUID fields above. All four values differ.
	    /// </summary>
	    public const string FdCOSNameGUID = "COSNameGUID";
	    public const string FdCOSNameGUIDCAIRS = FdCOSNameGUID + "_CAIRS";
	    public const string FdCORNameGUID = "CORNameGUID";
	    public const string FdCORNameGUIDCAIRS = FdCORNameGUID + "_CAIRS";
	    public const string FdHunt = "Hunt";
	    public const string FdHuntCAIRS = FdHunt + "_CAIRS";
	    /// <summary>
	    /// Eleven SIP_ base fields follow, each with a companion. Identifiers drop the underscores,
	    /// so FdSIPURI holds "SIP_URI" and FdSIPSubDomain holds "SIP_Sub_Domain".
	    /// </summary>
	    public const string FdSIPClientType = "SIP_Client_Type";
	    public const string FdSIPClientTypeCAIRS = FdSIPClientType + "_CAIRS";
	    public const string FdSIPEPName = "SIP_EP_Name";
	    public const string FdSIPEPNameCAIRS = FdSIPEPName + "_CAIRS";
	    public const string FdSIPVMGName = "SIP_VMG_Name";
	    public const string FdSIPVMGNameCAIRS = FdSIPVMGName + "_CAIRS";
	    public const string FdSIPDN = "SIP_DN";
	    public const string FdSIPDNCAIRS = FdSIPDN + "_CAIRS";
	    public const string FdSIPTimeZone = "SIP_Time_Zone";
	    public const string FdSIPTimeZoneCAIRS = FdSIPTimeZone + "_CAIRS";
	    public const string FdSIPLocation = "SIP_Location";
	    public const string FdSIPLocationCAIRS = FdSIPLocation + "_CAIRS";
	    public const string FdSIPPackage = "SIP_Package";
	    public const string FdSIPPackageCAIRS = FdSIPPackage + "_CAIRS";
	    public const string FdSIPURI = "SIP_URI";
	    public const string FdSIPURICAIRS = FdSIPURI + "_CAIRS";
	    public const string FdSIPSubDomain = "SIP_Sub_Domain";
	    public const string FdSIPSubDomainCAIRS = FdSIPSubDomain + "_CAIRS";
	    public const string FdSIPGroupDN = "SIP_Group_DN";
	    public const string FdSIPGroupDNCAIRS = FdSIPGroupDN + "_CAIRS";
	    public const string FdSIPGroupType = "SIP_Group_Type";
	    public const string FdSIPGroupTypeCAIRS = FdSIPGroupType + "_CAIRS";
	    public const string FdCICMUser = "CICM_User";
	    public const string FdCICMUserCAIRS = FdCICMUser + "_CAIRS";
	    public const string FdEnterprise = "Enterprise";
	    public const string FdEnterpriseCAIRS = FdEnterprise + "_CAIRS";
	    public const string FdLineClassCodeGUID = "LineClassCodeGUID";
	    public const string FdLineClassCodeGUIDCAIRS = FdLineClassCodeGUID + "_CAIRS";
	    public const string FdDataLineClassCodeGUID = "DataLineClassCodeGUID";
	    public const string FdDataLineClassCodeGUIDCAIRS = FdDataLineClassCodeGUID + "_CAIRS";
	    public const string FdSwitchHuntGroup = "Switch_Hunt_Group";
	    public const string FdSwitchHuntGroupCAIRS = FdSwitchHuntGroup + "_CAIRS";
	    /// <summary>
	    /// LHK, FDN, DES, LNRS, LPK, RCO, AST and IAPG are short uppercase values stored as
	    /// written. Each is paired with a companion in the usual way.
	    /// </summary>
	    public const string FdLHK = "LHK";
	    public const string FdLHKCAIRS = FdLHK + "_CAIRS";
	    public const string FdFDN = "FDN";
	    public const string FdFDNCAIRS = FdFDN + "_CAIRS";
	    public const string FdDES = "DES";
	    public const string FdDESCAIRS = FdDES + "_CAIRS";
	    public const string FdLNRS = "LNRS";
	    public const string FdLNRSCAIRS = FdLNRS + "_CAIRS";
	    public const string FdLPK = "LPK";
	    public const string FdLPKCAIRS = FdLPK + "_CAIRS";
	    public const string FdRCO = "RCO";
	    public const string FdRCOCAIRS = FdRCO + "_CAIRS";
	    public const string FdAST = "AST";
	    public const string FdASTCAIRS = FdAST + "_CAIRS";
	    public const string FdIAPG = "IAPG";
	    public const string FdIAPGCAIRS = FdIAPG + "_CAIRS";
	    public const string FdVoiceMail = "VoiceMail";
	    public const string FdVoiceMailCAIRS = FdVoiceMail + "_CAIRS";
	    /// <summary>
	    /// A group-member GUID and a group GUID appear as separate pairs, here for call pickup and
	    /// below for intercom. The member value and the group value never coincide.
	    /// </summary>
	    public const string FdCallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
	    public const string FdCallPickUpGroupMemberGUIDCAIRS = FdCallPickUpGroupMemberGUID + "_CAIRS";
	    public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
	    public const string FdCallPickUpGroupGUIDCAIRS = FdCallPickUpGroupGUID + "_CAIRS";
	    public const string FdCPUOptions = "CPU_Options";
	    public const string FdCPUOptionsCAIRS = FdCPUOptions + "_CAIRS";
	    public const string FdIntercomGroupMemberGUID = "IntercomGroupMemberGUID";
	    public const string FdIntercomGroupMemberGUIDCAIRS = FdIntercomGroupMemberGUID + "_CAIRS";
	    public const string FdIntercomGroupGUID = "IntercomGroupGUID";
	    public const string FdIntercomGroupGUIDCAIRS = FdIntercomGroupGUID + "_CAIRS";
	    public const string FdIntercomAddress = "Intercom_Address";
	    public const string FdIntercomAddressCAIRS = FdIntercomAddress + "_CAIRS";
	    public const string FdAcdGroupGUID = "AcdGroupGUID";
	    public const string FdAcdGroupGUIDCAIRS = FdAcdGroupGUID + "_CAIRS";
	    /// <summary>
	    /// "Options" is a separate field from "CPU_Options" above. Matching on the ending of a
	    /// value would treat the two as the same.
	    /// </summary>
	    public const string FdOptions = "Options";
	    public const string FdOptionsCAIRS = FdOptions + "_CAIRS";
	    public const string FdLCC = "LCC";
	    public const string FdLCCCAIRS = FdLCC + "_CAIRS";
	    public const string FdExpansionModule = "Expansion_Module";
	    public const string FdExpansionModuleCAIRS = FdExpansionModule + "_CAIRS";
	    /// <summary>
	    /// Expansion_Module is a prefix of Expansion_Module_Count. Any lookup that matches by
	    /// prefix instead of by whole value would mix these two fields.
	    /// </summary>
	    public const string FdExpansionModuleCount = "Expansion_Module_Count";
	    public const string FdExpansionModuleCountCAIRS = FdExpansionModuleCount + "_CAIRS";
	    /// <summary>
	    /// Building, floor, room and jack follow as four separate pairs, then three
	    /// Connectivity_Misc pairs numbered 1 to 3.
	    /// </summary>
	    public const string FdBuildingGUID = "BuildingGUID";
	    public const string FdBuildingGUIDCAIRS = FdBuildingGUID + "_CAIRS";
	    public const string FdFloor = "Floor";
	    public const string FdFloorCAIRS = FdFloor + "_CAIRS";
	    public const string FdRoom = "Room";
	    public const string FdRoomCAIRS = FdRoom + "_CAIRS";
	    public const string FdJack = "Jack";
	    public const string FdJackCAIRS = FdJack + "_CAIRS";
	    public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
	    public const string FdConnectivityMisc1CAIRS = FdConnectivityMisc1 + "_CAIRS";
	    public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
	    public const string FdConnectivityMisc2CAIRS = FdConnectivityMisc2 + "_CAIRS";
	    public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
	    public const string FdConnectivityMisc3CAIRS = FdConnectivityMisc3 + "_CAIRS";
	    public const string FdBFTN = "BFTN";
	    public const string FdBFTNCAIRS = FdBFTN + "_CAIRS";
	    /// <summary>
	    /// "Channel" is a separate value from "Button_Channel" declared earlier. Each has its own
	    /// companion.
	    /// </summary>
	    public const string FdChannel = "Channel";
	    public const string FdChannelCAIRS = FdChannel + "_CAIRS";
	    /// <summary>
	    /// PrimaryExtension is the last pair in the series. A new field added after it needs both a
	    /// base constant and a "_CAIRS" companion built from it, so the pairing holds to the end.
	    /// </summary>
	    public const string FdPrimaryExtension = "PrimaryExtension";
	    public const string FdPrimaryExtensionCAIRS = FdPrimaryExtension + "_CAIRS";
	}
}
