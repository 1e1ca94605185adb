/*
 * Holds compile-time string constants: one name, ConfSetSyncNonLines, in TableOrViewName, and a
 * long list of field names, with no methods, instances or state. The first few field names stand
 * alone. From FdSetMainGUID on, every name has a partner built by appending "_CAIRS" to it, so
 * each pair is two consts and the second is derived from the first. Callers read the values
 * through the class name. Nothing here ties them to a connection, query or type, so whether they
 * match real storage depends on the code that uses them.
 */
namespace Unique.DTO.View.ConfSetSyncNonLines
{
    /// <summary>
    /// The class declares only public const members and no instance members, so an instance gains
    /// nothing; the values are read as SchemaDef.FdX. C# copies const values into each referencing
    /// assembly at build time, so after a literal here is edited, every dependent assembly must be
    /// rebuilt or it keeps the old string.
    /// </summary>
    public class SchemaDef
    {
        #region Milestone: Created.
        /// <summary>
        /// Kept apart from the field constants and has no "_CAIRS" partner. None of the field names
        /// is prefixed with it, so a caller that needs a qualified name has to join the two itself.
        /// </summary>
        public const string TableOrViewName = "ConfSetSyncNonLines";
        /// <summary>
        /// These five names, from GUID through Status, are the only field constants with no
        /// "_CAIRS" partner. Adding a partner for one of them means writing a new const in the same
        /// base + "_CAIRS" shape used below.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdSyncProjectGUID = "SyncProjectGUID";
        public const string FdProcessingState = "Processing_State";
        public const string FdRecordState = "Record_State";
        public const string FdStatus = "Status";
        /// <summary>
        /// From here to the end, each base name is followed directly by its "_CAIRS" form. The
        /// derived const reads the base constant instead of repeating its text, so a base literal
        /// can be changed in one place.
        /// </summary>
        public const string FdSetMainGUID = "SetMainGUID";
        /// <summary>
        /// The concatenation is a constant expression, so the compiler folds it to
        /// "SetMainGUID_CAIRS". The same shape repeats for every partner below: changing
        /// FdSetMainGUID to "X" would make this value "X_CAIRS" with no other edit.
        /// </summary>
        public const string FdSetMainGUIDCAIRS = "" + FdSetMainGUID + "_CAIRS";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSiteGUIDCAIRS = "" + FdSiteGUID + "_CAIRS";
        /// <summary>
        /// The identifier drops the underscores that the literal keeps. FdSetDeviceIdentifier is
        /// "Set_Device_Identifier" and its partner is "Set_Device_Identifier_CAIRS". Code that
        /// compares against these names must match the literal, not the identifier.
        /// </summary>
        public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
        public const string FdSetDeviceIdentifierCAIRS = "" + FdSetDeviceIdentifier + "_CAIRS";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSwitchGUIDCAIRS = "" + FdSwitchGUID + "_CAIRS";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdOrganizationGUIDCAIRS = "" + FdOrganizationGUID + "_CAIRS";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdSubscriberGUIDCAIRS = "" + FdSubscriberGUID + "_CAIRS";
        /// <summary>
        /// Spelled "TCOGuid" with a lowercase "uid", unlike the "GUID" ending of the names around
        /// it, and its partner is "TCOGuid_CAIRS". A case-sensitive comparison matches only this
        /// exact spelling.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";
        public const string FdTCOGuidCAIRS = "" + FdTCOGuid + "_CAIRS";
        public const string FdSetTemplateGUID = "SetTemplateGUID";
        public const string FdSetTemplateGUIDCAIRS = "" + FdSetTemplateGUID + "_CAIRS";
        public const string FdSetTypeGUID = "SetTypeGUID";
        public const string FdSetTypeGUIDCAIRS = "" + FdSetTypeGUID + "_CAIRS";
        public const string FdPortGUID = "PortGUID";
        public const string FdPortGUIDCAIRS = "" + FdPortGUID + "_CAIRS";
        public const string FdPortDescription = "PortDescription";
        public const string FdPortDescriptionCAIRS = "" + FdPortDescription + "_CAIRS";
        public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID";
        public const string FdFeatureKeyMapGUIDCAIRS = "" + FdFeatureKeyMapGUID + "_CAIRS";
        public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
        public const string FdTroubleRestorationPriorityCAIRS = "" + FdTroubleRestorationPriority + "_CAIRS";
        /// <summary>
        /// "IP" stays uppercase in the literal, giving "IP_Address" and "IP_Address_CAIRS";
        /// MAC_Address below follows the same pattern.
        /// </summary>
        public const string FdIPAddress = "IP_Address";
        public const string FdIPAddressCAIRS = "" + FdIPAddress + "_CAIRS";
        public const string FdMACAddress = "MAC_Address";
        public const string FdMACAddressCAIRS = "" + FdMACAddress + "_CAIRS";
        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 form an unbroken numbered run with no zero padding. For
        /// example, "Set_Misc_" + 7 yields "Set_Misc_7", which equals FdSetMisc7. The same holds
        /// for any n from 1 to 20, and each name has its own "_CAIRS" partner directly after it.
        /// </summary>
        public const string FdSetMisc1 = "Set_Misc_1";
        public const string FdSetMisc1CAIRS = "" + FdSetMisc1 + "_CAIRS";
        public const string FdSetMisc2 = "Set_Misc_2";
        public const string FdSetMisc2CAIRS = "" + FdSetMisc2 + "_CAIRS";
        public const string FdSetMisc3 = "Set_Misc_3";
        public const string FdSetMisc3CAIRS = "" + FdSetMisc3 + "_CAIRS";
        public const string FdSetMisc4 = "Set_Misc_4";
        public const string FdSetMisc4CAIRS = "" + FdSetMisc4 + "_CAIRS";
        public const string FdSetMisc5 = "Set_Misc_5";
        public const string FdSetMisc5CAIRS = "" + FdSetMisc5 + "_CAIRS";
        public const string FdSetMisc6 = "Set_Misc_6";
        public const string FdSetMisc6CAIRS = "" + FdSetMisc6 + "_CAIRS";
        public const string FdSetMisc7 = "Set_Misc_7";
        public const string FdSetMisc7CAIRS = "" + FdSetMisc7 + "_CAIRS";
        public const string FdSetMisc8 = "Set_Misc_8";
        public const string FdSetMisc8CAIRS = "" + FdSetMisc8 + "_CAIRS";
        public const string FdSetMisc9 = "Set_Misc_9";
        public const string FdSetMisc9CAIRS = "" + FdSetMisc9 + "_CAIRS";
        /// <summary>
        /// From 10 on, the suffix has two digits, so these names do not sort after the first nine
        /// as text. In an ordinal comparison, "Set_Misc_10" sorts before "Set_Misc_2" because '1'
        /// comes before '2'.
        /// </summary>
        public const string FdSetMisc10 = "Set_Misc_10";
        public const string FdSetMisc10CAIRS = "" + FdSetMisc10 + "_CAIRS";
        public const string FdSetMisc11 = "Set_Misc_11";
        public const string FdSetMisc11CAIRS = "" + FdSetMisc11 + "_CAIRS";
        public const string FdSetMisc12 = "Set_Misc_12";
        public const string FdSetMisc12CAIRS = "" + FdSetMisc12 + "_CAIRS";
        public const string FdSetMisc13 = "Set_Misc_13";
        public const string FdSetMisc13CAIRS = "" + FdSetMisc13 + "_CAIRS";
        public const string FdSetMisc14 = "Set_Misc_14";
        public const string FdSetMisc14CAIRS = "" + FdSetMisc14 + "_CAIRS";
        public const string FdSetMisc15 = "Set_Misc_15";
        public const string FdSetMisc15CAIRS = "" + FdSetMisc15 + "_CAIRS";
        public const string FdSetMisc16 = "Set_Misc_16";
        public const string FdSetMisc16CAIRS = "" + FdSetMisc16 + "_CAIRS";
        public const string FdSetMisc17 = "Set_Misc_17";
        public const string FdSetMisc17CAIRS = "" + FdSetMisc17 + "_CAIRS";
        public const string FdSetMisc18 = "Set_Misc_18";
        public const string FdSetMisc18CAIRS = "" + FdSetMisc18 + "_CAIRS";
        public const string FdSetMisc19 = "Set_Misc_19";
        public const string FdSetMisc19CAIRS = "" + FdSetMisc19 + "_CAIRS";
        public const string FdSetMisc20 = "Set_Misc_20";
        public const string FdSetMisc20CAIRS = "" + FdSetMisc20 + "_CAIRS";
        /// <summary>
        /// Set_Name_In_Switch and the entries through Coverage_Path_2 use underscores between
        /// words. GUID fields such as FdSwitchGUID are one PascalCase word, and the constant
        /// identifier does not show which style its literal uses.
        /// </summary>
        public const string FdSetNameInSwitch = "Set_Name_In_Switch";
        public const string FdSetNameInSwitchCAIRS = "" + FdSetNameInSwitch + "_CAIRS";
        public const string FdHybridDigital = "Hybrid_Digital";
        public const string FdHybridDigitalCAIRS = "" + FdHybridDigital + "_CAIRS";
        public const string FdPrimaryNumberButton = "Primary_Number_Button";
        public const string FdPrimaryNumberButtonCAIRS = "" + FdPrimaryNumberButton + "_CAIRS";
        /// <summary>
        /// Coverage_Path_1 and Coverage_Path_2 are the only two in their run. Their partners are
        /// "Coverage_Path_1_CAIRS" and "Coverage_Path_2_CAIRS", so the number comes before the
        /// suffix, not after it.
        /// </summary>
        public const string FdCoveragePath1 = "Coverage_Path_1";
        public const string FdCoveragePath1CAIRS = "" + FdCoveragePath1 + "_CAIRS";
        public const string FdCoveragePath2 = "Coverage_Path_2";
        public const string FdCoveragePath2CAIRS = "" + FdCoveragePath2 + "_CAIRS";
        public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
        public const string FdEmergencyResponseLocationGUIDCAIRS = "" + FdEmergencyResponseLocationGUID + "_CAIRS";
        public const string FdSetButtonGUID = "SetButtonGUID";
        public const string FdSetButtonGUIDCAIRS = "" + FdSetButtonGUID + "_CAIRS";
        /// <summary>
        /// SetGUID, SetButtonGUID, SetMainGUID and the leading GUID are four different literals, so
        /// none of them stands in for another.
        /// </summary>
        public const string FdSetGUID = "SetGUID";
        public const string FdSetGUIDCAIRS = "" + FdSetGUID + "_CAIRS";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonNumberCAIRS = "" + FdButtonNumber + "_CAIRS";
        public const string FdButtonType = "Button_Type";
        public const string FdButtonTypeCAIRS = "" + FdButtonType + "_CAIRS";
        public const string FdButtonChannel = "Button_Channel";
        public const string FdButtonChannelCAIRS = "" + FdButtonChannel + "_CAIRS";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdDirectoryLineGUIDCAIRS = "" + FdDirectoryLineGUID + "_CAIRS";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdNumberPlanListingGUIDCAIRS = "" + FdNumberPlanListingGUID + "_CAIRS";
        public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
        public const string FdPrimaryDirectoryLineListingGUIDCAIRS = "" + FdPrimaryDirectoryLineListingGUID + "_CAIRS";
        /// <summary>
        /// "DirLinePropsGUID" and the later "DirectoryLinePropertiesGUID" are distinct strings with
        /// distinct partners. Using one constant in place of the other names a different field.
        /// </summary>
        public const string FdDirLinePropsGUID = "DirLinePropsGUID";
        public const string FdDirLinePropsGUIDCAIRS = "" + FdDirLinePropsGUID + "_CAIRS";
        public const string FdTroublePriority = "Trouble_Priority";
        public const string FdTroublePriorityCAIRS = "" + FdTroublePriority + "_CAIRS";
        /// <summary>
        /// These two names end in "_Date", but the constants are only strings; nothing here fixes a
        /// type or format for the values they name.
        /// </summary>
        public const string FdYearlyAuditDate = "Yearly_Audit_Date";
        public const string FdYearlyAuditDateCAIRS = "" + FdYearlyAuditDate + "_CAIRS";
        public const string FdInstallDate = "Install_Date";
        public const string FdInstallDateCAIRS = "" + FdInstallDate + "_CAIRS";
        public const string FdPersonnel = "Personnel";
        public const string FdPersonnelCAIRS = "" + FdPersonnel + "_CAIRS";
        public const string FdJobDescription = "Job_Description";
        public const string FdJobDescriptionCAIRS = "" + FdJobDescription + "_CAIRS";
        public const string FdOfficeSymbol = "Office_Symbol";
        public const string FdOfficeSymbolCAIRS = "" + FdOfficeSymbol + "_CAIRS";
        public const string FdContactPhoneNumber = "Contact_Phone_Number";
        public const string FdContactPhoneNumberCAIRS = "" + FdContactPhoneNumber + "_CAIRS";
        public const string FdKeyWord = "Key_Word";
        public const string FdKeyWordCAIRS = "" + FdKeyWord + "_CAIRS";
        public const string FdPublicDisplayName = "Public_Display_Name";
        public const string FdPublicDisplayNameCAIRS = "" + FdPublicDisplayName + "_CAIRS";
        public const string FdPrivateDisplayName = "Private_Display_Name";
        public const string FdPrivateDisplayNameCAIRS = "" + FdPrivateDisplayName + "_CAIRS";
        public const string FdLongDisplayName = "Long_Display_Name";
        public const string FdLongDisplayNameCAIRS = "" + FdLongDisplayName + "_CAIRS";
        public const string FdPublishing = "Publishing";
        public const string FdPublishingCAIRS = "" + FdPublishing + "_CAIRS";
        public const string FdAltNumber = "Alt_Number";
        public const string FdAltNumberCAIRS = "" + FdAltNumber + "_CAIRS";
        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 use the same unpadded numbering as the
        /// Set_Misc run. "Directory_Misc_" + n matches a constant for n from 1 to 10, and no
        /// constant exists past 10.
        /// </summary>
        public const string FdDirectoryMisc1 = "Directory_Misc_1";
        public const string FdDirectoryMisc1CAIRS = "" + FdDirectoryMisc1 + "_CAIRS";
        public const string FdDirectoryMisc2 = "Directory_Misc_2";
        public const string FdDirectoryMisc2CAIRS = "" + FdDirectoryMisc2 + "_CAIRS";
        public const string FdDirectoryMisc3 = "Directory_Misc_3";
        public const string FdDirectoryMisc3CAIRS = "" + FdDirectoryMisc3 + "_CAIRS";
        public const string FdDirectoryMisc4 = "Directory_Misc_4";
        public const string FdDirectoryMisc4CAIRS = "" + FdDirectoryMisc4 + "_CAIRS";
        public const string FdDirectoryMisc5 = "Directory_Misc_5";
        public const string FdDirectoryMisc5CAIRS = "" + FdDirectoryMisc5 + "_CAIRS";
        public const string FdDirectoryMisc6 = "Directory_Misc_6";
        public const string FdDirectoryMisc6CAIRS = "" + FdDirectoryMisc6 + "_CAIRS";
        public const string FdDirectoryMisc7 = "Directory_Misc_7";
        public const string FdDirectoryMisc7CAIRS = "" + FdDirectoryMisc7 + "_CAIRS";
        public const string FdDirectoryMisc8 = "Directory_Misc_8";
        public const string FdDirectoryMisc8CAIRS = "" + FdDirectoryMisc8 + "_CAIRS";
        public const string FdDirectoryMisc9 = "Directory_Misc_9";
        public const string FdDirectoryMisc9CAIRS = "" + FdDirectoryMisc9 + "_CAIRS";
        public const string FdDirectoryMisc10 = "Directory_Misc_10";
        public const string FdDirectoryMisc10CAIRS = "" + FdDirectoryMisc10 + "_CAIRS";
        public const string FdCallAppearanceNumber = "Call_Appearance_Number";
        public const string FdCallAppearanceNumberCAIRS = "" + FdCallAppearanceNumber + "_CAIRS";
        public const string FdActiveOrSuspended = "Active_Or_Suspended";
        public const string FdActiveOrSuspendedCAIRS = "" + FdActiveOrSuspended + "_CAIRS";
        public const string FdDirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
        public const string FdDirectoryLinePropertiesGUIDCAIRS = "" + FdDirectoryLinePropertiesGUID + "_CAIRS";
        /// <summary>
        /// Six names start here: ClassOfService and ClassOfRestriction, each in a plain, Data and
        /// Voice form. Each literal matches its identifier without the Fd prefix, for example
        /// FdClassOfServiceDataGUID is "ClassOfServiceDataGUID".
        /// </summary>
        public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
        public const string FdClassOfServiceGUIDCAIRS = "" + FdClassOfServiceGUID + "_CAIRS";
        public const string FdClassOfServiceDataGUID = "ClassOfServiceDataGUID";
        public const string FdClassOfServiceDataGUIDCAIRS = "" + FdClassOfServiceDataGUID + "_CAIRS";
        public const string FdClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
        public const string FdClassOfServiceVoiceGUIDCAIRS = "" + FdClassOfServiceVoiceGUID + "_CAIRS";
        public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
        public const string FdClassOfRestrictionGUIDCAIRS = "" + FdClassOfRestrictionGUID + "_CAIRS";
        public const string FdClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
        public const string FdClassOfRestrictionDataGUIDCAIRS = "" + FdClassOfRestrictionDataGUID + "_CAIRS";
        public const string FdClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
        public const string FdClassOfRestrictionVoiceGUIDCAIRS = "" + FdClassOfRestrictionVoiceGUID + "_CAIRS";
        /// <summary>
        /// The group number sits inside the word here, as in "SwitchSpeedDialGroup1GUID", not as
        /// the trailing "_1" of the misc runs. Building these names from a number needs a different
        /// template.
        /// </summary>
        public const string FdSwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
        public const string FdSwitchSpeedDialGroup1GUIDCAIRS = "" + FdSwitchSpeedDialGroup1GUID + "_CAIRS";
        public const string FdSwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
        public const string FdSwitchSpeedDialGroup2GUIDCAIRS = "" + FdSwitchSpeedDialGroup2GUID + "_CAIRS";
        public const string FdCustomerGroup = "Customer_Group";
        public const string FdCustomerGroupCAIRS = "" + FdCustomerGroup + "_CAIRS";
        public const string FdCustomerSubGroup = "Customer_SubGroup";
        public const string FdCustomerSubGroupCAIRS = "" + FdCustomerSubGroup + "_CAIRS";
        /// <summary>
        /// Short all-caps names such as CXGRP and RAX are stored exactly as written, with partners
        /// like "CXGRP_CAIRS"; the identifiers only add the Fd prefix.
        /// </summary>
        public const string FdCXGRP = "CXGRP";
        public const string FdCXGRPCAIRS = "" + FdCXGRP + "_CAIRS";
        public const string FdRAX = "RAX";
        public const string FdRAXCAIRS = "" + FdRAX + "_CAIRS";
        public const string FdRingType = "Ring_Type";
        public const string FdRingTypeCAIRS = "" + FdRingType + "_CAIRS";
        public const string FdPassword = "Password";
        public const string FdPasswordCAIRS = "" + FdPassword + "_CAIRS";
        public const string FdProfile = "Profile";
        public const string FdProfileCAIRS = "" + FdProfile + "_CAIRS";
        public const string FdFeaturePackageGUID = "FeaturePackageGUID";
        public const string FdFeaturePackageGUIDCAIRS = "" + FdFeaturePackageGUID + "_CAIRS";
        public const string FdILNATT = "ILNATT";
        public const string FdILNATTCAIRS = "" + FdILNATT + "_CAIRS";
        public const string FdZone = "Zone";
        public const string FdZoneCAIRS = "" + FdZone + "_CAIRS";
        public const string FdKeyDialToneFeature = "Key_Dial_Tone_Feature";
        public const string FdKeyDialToneFeatureCAIRS = "" + FdKeyDialToneFeature + "_CAIRS";
        /// <summary>
        /// COSNameGUID and CORNameGUID are separate from ClassOfServiceGUID and
        /// ClassOfRestrictionGUID above. The literals share no text beyond "GUID", so a text search
        /// for one will not find the other.
        /// </summary>
        public const string FdCOSNameGUID = "COSNameGUID";
        public const string FdCOSNameGUIDCAIRS = "" + FdCOSNameGUID + "_CAIRS";
        public const string FdCORNameGUID = "CORNameGUID";
        public const string FdCORNameGUIDCAIRS = "" + FdCORNameGUID + "_CAIRS";
        public const string FdHunt = "Hunt";
        public const string FdHuntCAIRS = "" + FdHunt + "_CAIRS";
        /// <summary>
        /// The names from here through SIP_Group_Type are the only ones that start with "SIP_". A
        /// prefix match on "SIP_" selects them, and it also selects their "_CAIRS" partners, which
        /// begin the same way.
        /// </summary>
        public const string FdSIPClientType = "SIP_Client_Type";
        public const string FdSIPClientTypeCAIRS = "" + FdSIPClientType + "_CAIRS";
        public const string FdSIPEPName = "SIP_EP_Name";
        public const string FdSIPEPNameCAIRS = "" + FdSIPEPName + "_CAIRS";
        public const string FdSIPVMGName = "SIP_VMG_Name";
        public const string FdSIPVMGNameCAIRS = "" + FdSIPVMGName + "_CAIRS";
        public const string FdSIPDN = "SIP_DN";
        public const string FdSIPDNCAIRS = "" + FdSIPDN + "_CAIRS";
        public const string FdSIPTimeZone = "SIP_Time_Zone";
        public const string FdSIPTimeZoneCAIRS = "" + FdSIPTimeZone + "_CAIRS";
        public const string FdSIPLocation = "SIP_Location";
        public const string FdSIPLocationCAIRS = "" + FdSIPLocation + "_CAIRS";
        public const string FdSIPPackage = "SIP_Package";
        public const string FdSIPPackageCAIRS = "" + FdSIPPackage + "_CAIRS";
        public const string FdSIPURI = "SIP_URI";
        public const string FdSIPURICAIRS = "" + FdSIPURI + "_CAIRS";
        public const string FdSIPSubDomain = "SIP_Sub_Domain";
        public const string FdSIPSubDomainCAIRS = "" + FdSIPSubDomain + "_CAIRS";
        public const string FdSIPGroupDN = "SIP_Group_DN";
        public const string FdSIPGroupDNCAIRS = "" + FdSIPGroupDN + "_CAIRS";
        public const string FdSIPGroupType = "SIP_Group_Type";
        public const string FdSIPGroupTypeCAIRS = "" + FdSIPGroupType + "_CAIRS";
        public const string FdCICMUser = "CICM_User";
        public const string FdCICMUserCAIRS = "" + FdCICMUser + "_CAIRS";
        public const string FdEnterprise = "Enterprise";
        public const string FdEnterpriseCAIRS = "" + FdEnterprise + "_CAIRS";
        public const string FdLineClassCodeGUID = "LineClassCodeGUID";
        public const string FdLineClassCodeGUIDCAIRS = "" + FdLineClassCodeGUID + "_CAIRS";
        public const string FdDataLineClassCodeGUID = "DataLineClassCodeGUID";
        public const string FdDataLineClassCodeGUIDCAIRS = "" + FdDataLineClassCodeGUID + "_CAIRS";
        public const string FdSwitchHuntGroup = "Switch_Hunt_Group";
        public const string FdSwitchHuntGroupCAIRS = "" + FdSwitchHuntGroup + "_CAIRS";
        /// <summary>
        /// LHK, FDN, DES, LNRS, LPK, RCO, AST and IAPG are bare uppercase literals, and each still
        /// has a "_CAIRS" partner such as "LHK_CAIRS".
        /// </summary>
        public const string FdLHK = "LHK";
        public const string FdLHKCAIRS = "" + FdLHK + "_CAIRS";
        public const string FdFDN = "FDN";
        public const string FdFDNCAIRS = "" + FdFDN + "_CAIRS";
        public const string FdDES = "DES";
        public const string FdDESCAIRS = "" + FdDES + "_CAIRS";
        public const string FdLNRS = "LNRS";
        public const string FdLNRSCAIRS = "" + FdLNRS + "_CAIRS";
        public const string FdLPK = "LPK";
        public const string FdLPKCAIRS = "" + FdLPK + "_CAIRS";
        public const string FdRCO = "RCO";
        public const string FdRCOCAIRS = "" + FdRCO + "_CAIRS";
        public const string FdAST = "AST";
        public const string FdASTCAIRS = "" + FdAST + "_CAIRS";
        public const string FdIAPG = "IAPG";
        public const string FdIAPGCAIRS = "" + FdIAPG + "_CAIRS";
        public const string FdVoiceMail = "VoiceMail";
        public const string FdVoiceMailCAIRS = "" + FdVoiceMail + "_CAIRS";
        /// <summary>
        /// Call pick-up and intercom each have a group GUID name and a separate member GUID name,
        /// and each of those has its own partner.
        /// </summary>
        public const string FdCallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
        public const string FdCallPickUpGroupMemberGUIDCAIRS = "" + FdCallPickUpGroupMemberGUID + "_CAIRS";
        public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
        public const string FdCallPickUpGroupGUIDCAIRS = "" + FdCallPickUpGroupGUID + "_CAIRS";
        public const string FdCPUOptions = "CPU_Options";
        public const string FdCPUOptionsCAIRS = "" + FdCPUOptions + "_CAIRS";
        public const string FdIntercomGroupMemberGUID = "IntercomGroupMemberGUID";
        public const string FdIntercomGroupMemberGUIDCAIRS = "" + FdIntercomGroupMemberGUID + "_CAIRS";
        public const string FdIntercomGroupGUID = "IntercomGroupGUID";
        public const string FdIntercomGroupGUIDCAIRS = "" + FdIntercomGroupGUID + "_CAIRS";
        public const string FdIntercomAddress = "Intercom_Address";
        public const string FdIntercomAddressCAIRS = "" + FdIntercomAddress + "_CAIRS";
        public const string FdAcdGroupGUID = "AcdGroupGUID";
        public const string FdAcdGroupGUIDCAIRS = "" + FdAcdGroupGUID + "_CAIRS";
        public const string FdOptions = "Options";
        public const string FdOptionsCAIRS = "" + FdOptions + "_CAIRS";
        public const string FdLCC = "LCC";
        public const string FdLCCCAIRS = "" + FdLCC + "_CAIRS";
        public const string FdExpansionModule = "Expansion_Module";
        public const string FdExpansionModuleCAIRS = "" + FdExpansionModule + "_CAIRS";
        /// <summary>
        /// "Expansion_Module_Count" begins with "Expansion_Module". A prefix match on
        /// "Expansion_Module" therefore returns both names and both of their partners.
        /// </summary>
        public const string FdExpansionModuleCount = "Expansion_Module_Count";
        public const string FdExpansionModuleCountCAIRS = "" + FdExpansionModuleCount + "_CAIRS";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdBuildingGUIDCAIRS = "" + FdBuildingGUID + "_CAIRS";
        public const string FdFloor = "Floor";
        public const string FdFloorCAIRS = "" + FdFloor + "_CAIRS";
        public const string FdRoom = "Room";
        public const string FdRoomCAIRS = "" + FdRoom + "_CAIRS";
        public const string FdJack = "Jack";
        public const string FdJackCAIRS = "" + FdJack + "_CAIRS";
        /// <summary>
        /// Connectivity_Misc_1 to Connectivity_Misc_3 is the shortest numbered misc run. A fourth
        /// name would need a new base and partner pair in the same two-line shape.
        /// </summary>
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc1CAIRS = "" + FdConnectivityMisc1 + "_CAIRS";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc2CAIRS = "" + FdConnectivityMisc2 + "_CAIRS";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
        public const string FdConnectivityMisc3CAIRS = "" + FdConnectivityMisc3 + "_CAIRS";
        public const string FdBFTN = "BFTN";
        public const string FdBFTNCAIRS = "" + FdBFTN + "_CAIRS";
        /// <summary>
        /// "Channel" is separate from the earlier "Button_Channel". A suffix match on "Channel"
        /// finds both names, but not their "_CAIRS" partners.
        /// </summary>
        public const string FdChannel = "Channel";
        public const string FdChannelCAIRS = "" + FdChannel + "_CAIRS";
        /// <summary>
        /// Written without an underscore, unlike "Primary_Number_Button" earlier, so the two names
        /// do not share a "Primary_" prefix. Its partner "PrimaryExtension_CAIRS" is the last
        /// constant in the list.
        /// </summary>
        public const string FdPrimaryExtension = "PrimaryExtension";
        public const string FdPrimaryExtensionCAIRS = "" + FdPrimaryExtension + "_CAIRS";
        #endregion
    }
}
