
/*
 * Supplies the column names of the ConfiguredSetButton view in two parallel forms, so query code
 * can name fields without typing literal strings. SchemaDef exposes each name as a compile-time
 * constant. SchemaName returns the same names from instance methods, and each method can prefix
 * its name with the view name and a dot. Neither class holds state, so calls can be made in any
 * order and any SchemaName instance gives the same results. Each column name is written as a
 * separate literal in both classes, so adding, renaming or removing a column means editing both
 * places to keep them in step.
 */
namespace Unique.DTO.View.ConfiguredSetButton
{
    /// <summary>
    /// This object holds the table and column names of the ConfiguredSetButton view.
    /// </summary>
    public class SchemaDef
    {
        //Public constant TableOrViewName holding the view name.
        public const string TableOrViewName = "ConfiguredSetButton";

        //Public constants holding the view column names.
        //Can be used to designate the field name in a data query instance.
        public const string FdConfSetButtonType = "ConfSetButtonType";
        /// <summary>
        /// Constant values are copied into any assembly that uses them when that assembly compiles,
        /// so a changed column string reaches another assembly only after it is rebuilt.
        /// Identifiers drop the underscores that the stored values keep: FdAppearanceType holds
        /// "Appearance_Type", so referencing the constant avoids retyping the exact spelling.
        /// </summary>
        public const string FdAppearanceType = "Appearance_Type";
        /// <summary>
        /// Holds the bare name "GUID". A const cannot take the prefix option, so where another
        /// source in the same query also has a GUID column, SchemaName.FnGUID(true) gives the
        /// prefixed form "ConfiguredSetButton.GUID" instead.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Names of GUID columns run together in PascalCase without underscores, like "SetGUID",
        /// while most other columns separate their words with underscores, like "Button_Number"
        /// next. Each value is kept as written, and neither style can be inferred from the other.
        /// </summary>
        public const string FdSetGUID = "SetGUID";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdButtonChannel = "Button_Channel";
        /// <summary>
        /// The value keeps its own casing and has no underscores, so FdNumberPlanListingGUID and
        /// "NumberPlanListingGUID" match letter for letter, unlike the underscored columns around
        /// it.
        /// </summary>
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdKeyDialToneFeature = "Key_Dial_Tone_Feature";
        public const string FdActiveOrSuspended = "Active_Or_Suspended";
        public const string FdPublicDisplayName = "Public_Display_Name";
        public const string FdPrivateDisplayName = "Private_Display_Name";
        /// <summary>
        /// FdIntercomGroupMemberGUID and FdIntercomGroupGUID name two distinct columns that differ
        /// only by "Member". Choosing the wrong one still compiles and yields a valid-looking name,
        /// so the pair is easy to swap by mistake.
        /// </summary>
        public const string FdIntercomGroupMemberGUID = "IntercomGroupMemberGUID";
        public const string FdIntercomGroupGUID = "IntercomGroupGUID";
        public const string FdIntercomAddress = "Intercom_Address";
        /// <summary>
        /// The same member-versus-group pairing repeats here for call pick-up. It repeats again at
        /// FdAutomaticCallDistributionMemberGUID with FdAcdGroupGUID, but there the two names do
        /// not share a prefix: one begins "AutomaticCallDistribution" and the other "Acd", so a
        /// search for one spelling misses the other.
        /// </summary>
        public const string FdCallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
        public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
        /// <summary>
        /// Acronym identifiers keep their letters but lose the underscore: FdCPUOptions holds
        /// "CPU_Options".
        /// </summary>
        public const string FdCPUOptions = "CPU_Options";
        public const string FdAutomaticCallDistributionMemberGUID = "AutomaticCallDistributionMemberGUID";
        public const string FdAcdGroupGUID = "AcdGroupGUID";
        public const string FdPosition = "Position";
        /// <summary>
        /// The value "Is_Primary" carries an underscore after "Is" that the identifier FdIsPrimary
        /// does not show.
        /// </summary>
        public const string FdIsPrimary = "Is_Primary";
        public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
        /// <summary>
        /// FdClassOfServiceGUID and FdCOSNameGUID are different columns, as are
        /// FdClassOfRestrictionGUID and FdCORNameGUID. Each value is the exact string shown, so one
        /// cannot be derived from the other.
        /// </summary>
        public const string FdCOSNameGUID = "COSNameGUID";
        public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
        public const string FdCORNameGUID = "CORNameGUID";
        /// <summary>
        /// The Data variants here and the Voice variants further down are further separate columns,
        /// giving six ClassOf columns in all besides the two Name columns.
        /// </summary>
        public const string FdClassOfServiceDataGUID = "ClassOfServiceDataGUID";
        public const string FdClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
        /// <summary>
        /// Two similar columns exist: "DirectoryLinePropertiesGUID" here and "DirLinePropsGUID"
        /// near the end. They are different strings, and each constant holds only its own.
        /// </summary>
        public const string FdDirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdPortGUID = "PortGUID";
        public const string FdClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
        public const string FdClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
        /// <summary>
        /// The digits 1 and 2 are part of the column names, so FdSwitchSpeedDialGroup1GUID holds
        /// "SwitchSpeedDialGroup1GUID". No general form takes a group number.
        /// </summary>
        public const string FdSwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
        public const string FdSwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
        /// <summary>
        /// "Customer_Group" and "Customer_SubGroup" are two separate columns; the latter writes
        /// SubGroup as one word after the underscore.
        /// </summary>
        public const string FdCustomerGroup = "Customer_Group";
        public const string FdCustomerSubGroup = "Customer_SubGroup";
        /// <summary>
        /// Short uppercase names such as CXGRP, RAX, ILNATT and the LHK to IAPG block below are
        /// stored exactly as their identifiers read, with no underscores added.
        /// </summary>
        public const string FdCXGRP = "CXGRP";
        public const string FdRAX = "RAX";
        public const string FdRingType = "Ring_Type";
        /// <summary>
        /// Holds the column name only; no column value passes through this class.
        /// </summary>
        public const string FdPassword = "Password";
        public const string FdProfile = "Profile";
        public const string FdFeaturePackageGUID = "FeaturePackageGUID";
        public const string FdILNATT = "ILNATT";
        public const string FdZone = "Zone";
        public const string FdHunt = "Hunt";
        /// <summary>
        /// Identifiers in the SIP group drop the underscores between name parts: FdSIPEPName holds
        /// "SIP_EP_Name" and FdSIPSubDomain holds "SIP_Sub_Domain". The value therefore cannot be
        /// rebuilt by splitting the identifier at capital letters.
        /// </summary>
        public const string FdSIPClientType = "SIP_Client_Type";
        public const string FdSIPEPName = "SIP_EP_Name";
        public const string FdSIPVMGName = "SIP_VMG_Name";
        public const string FdSIPDN = "SIP_DN";
        public const string FdSIPTimeZone = "SIP_Time_Zone";
        public const string FdSIPLocation = "SIP_Location";
        public const string FdSIPPackage = "SIP_Package";
        public const string FdSIPURI = "SIP_URI";
        public const string FdSIPSubDomain = "SIP_Sub_Domain";
        public const string FdSIPGroupDN = "SIP_Group_DN";
        public const string FdSIPGroupType = "SIP_Group_Type";
        public const string FdCICMUser = "CICM_User";
        public const string FdEnterprise = "Enterprise";
        /// <summary>
        /// FdLineClassCodeGUID and FdDataLineClassCodeGUID differ only by the "Data" prefix and
        /// name separate columns.
        /// </summary>
        public const string FdLineClassCodeGUID = "LineClassCodeGUID";
        public const string FdDataLineClassCodeGUID = "DataLineClassCodeGUID";
        /// <summary>
        /// "Switch_Hunt_Group" is a different column from "Hunt" above, though both names contain
        /// the word Hunt.
        /// </summary>
        public const string FdSwitchHuntGroup = "Switch_Hunt_Group";
        public const string FdLHK = "LHK";
        public const string FdFDN = "FDN";
        public const string FdDES = "DES";
        public const string FdLNRS = "LNRS";
        public const string FdLPK = "LPK";
        public const string FdRCO = "RCO";
        public const string FdAST = "AST";
        public const string FdIAPG = "IAPG";
        /// <summary>
        /// "VoiceMail" is written in PascalCase with no underscore, unlike most columns that are
        /// not GUIDs.
        /// </summary>
        public const string FdVoiceMail = "VoiceMail";
        /// <summary>
        /// FdDirectoryLineGUID, FdPrimaryDirectoryLineListingGUID and FdSetButtonGUID are separate
        /// from FdGUID and FdSetGUID above. Each names its own column, even where the words
        /// overlap.
        /// </summary>
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
        public const string FdSetButtonGUID = "SetButtonGUID";
        /// <summary>
        /// This is the short spelling that sits beside FdDirectoryLinePropertiesGUID; both columns
        /// are in the view, and neither constant aliases the other.
        /// </summary>
        public const string FdDirLinePropsGUID = "DirLinePropsGUID";
        public const string FdTroublePriority = "Trouble_Priority";
        /// <summary>
        /// Only the names of the date columns are held here; nothing in this class records their
        /// type or format.
        /// </summary>
        public const string FdYearlyAuditDate = "Yearly_Audit_Date";
        public const string FdInstallDate = "Install_Date";
        public const string FdPersonnel = "Personnel";
        public const string FdJobDescription = "Job_Description";
        public const string FdOfficeSymbol = "Office_Symbol";
        public const string FdContactPhoneNumber = "Contact_Phone_Number";
        public const string FdKeyWord = "Key_Word";
        public const string FdLongDisplayName = "Long_Display_Name";
        public const string FdPublishing = "Publishing";
        public const string FdAltNumber = "Alt_Number";
        /// <summary>
        /// Ten numbered columns follow, Directory_Misc_1 to Directory_Misc_10, with no zero
        /// padding. In ordinal string order "Directory_Misc_10" therefore sorts between
        /// "Directory_Misc_1" and "Directory_Misc_2".
        /// </summary>
        public const string FdDirectoryMisc1 = "Directory_Misc_1";
        public const string FdDirectoryMisc2 = "Directory_Misc_2";
        public const string FdDirectoryMisc3 = "Directory_Misc_3";
        public const string FdDirectoryMisc4 = "Directory_Misc_4";
        public const string FdDirectoryMisc5 = "Directory_Misc_5";
        public const string FdDirectoryMisc6 = "Directory_Misc_6";
        public const string FdDirectoryMisc7 = "Directory_Misc_7";
        public const string FdDirectoryMisc8 = "Directory_Misc_8";
        public const string FdDirectoryMisc9 = "Directory_Misc_9";
        public const string FdDirectoryMisc10 = "Directory_Misc_10";
        /// <summary>
        /// This is the last of the 97 column constants. SchemaName lists the same columns in the
        /// same order and ends with the matching FnCallAppearanceNumber, which makes the two lists
        /// easy to check against each other.
        /// </summary>
        public const string FdCallAppearanceNumber = "Call_Appearance_Number";

    }

    /// <summary>
    /// Offers the same 97 column names as SchemaDef through methods, so a caller can choose per
    /// call between the bare name and the name prefixed with the view. It declares no fields and no
    /// constructor, so new SchemaName() is enough, and any instance gives identical results.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but as a separate literal. The
        /// prefix inside each Fn method is yet another copy, so renaming the view means changing
        /// this method, the constant and every prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "ConfiguredSetButton";
        }

        /// <summary>
        /// Every Fn method follows one pattern: start from the bare column name, prepend
        /// "ConfiguredSetButton." only when includeTableName is true, and return the result. For
        /// example, FnConfSetButtonType() gives "ConfSetButtonType" and FnConfSetButtonType(true)
        /// gives "ConfiguredSetButton.ConfSetButtonType".
        /// </summary>
        public string FnConfSetButtonType(bool includeTableName = false)
        {
            string fieldName = "ConfSetButtonType";
            // With false, which is also the default, the bare literal is returned untouched. The
            // default value is compiled into each call site, so changing it affects other
            // assemblies only once they are rebuilt.
            if (includeTableName)
            {
                // The prefix is joined with a plain dot and nothing is quoted or bracketed, so the
                // text is exactly view name, dot, column name.
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            // Nothing is cached or stored on the instance, so repeated calls repeat the same small
            // work and give equal results.
            return fieldName;
        }
        /// <summary>
        /// FnAppearanceType(true) gives "ConfiguredSetButton.Appearance_Type", 35 characters: the
        /// 20-character prefix (19 letters plus the dot) added to the 15-character column name.
        /// </summary>
        public string FnAppearanceType(bool includeTableName = false)
        {
            string fieldName = "Appearance_Type";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnGUID(true) yields "ConfiguredSetButton.GUID". The prefixed form stays distinct when
        /// other sources in the same query also carry a column named GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSetGUID(bool includeTableName = false)
        {
            string fieldName = "SetGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnButtonNumber() returns "Button_Number" with its underscore, matching
        /// SchemaDef.FdButtonNumber; the method name, like the constant, omits the underscore.
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string fieldName = "Button_Number";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnButtonType(bool includeTableName = false)
        {
            string fieldName = "Button_Type";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnButtonChannel(bool includeTableName = false)
        {
            string fieldName = "Button_Channel";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string fieldName = "NumberPlanListingGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnKeyDialToneFeature() gives "Key_Dial_Tone_Feature", with an underscore between each of
        /// its four words, as SchemaDef.FdKeyDialToneFeature holds.
        /// </summary>
        public string FnKeyDialToneFeature(bool includeTableName = false)
        {
            string fieldName = "Key_Dial_Tone_Feature";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Active_Or_Suspended", or "ConfiguredSetButton.Active_Or_Suspended" when called
        /// with true; underscores sit between all three words.
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false)
        {
            string fieldName = "Active_Or_Suspended";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnPublicDisplayName and FnPrivateDisplayName return two separate columns, and
        /// FnLongDisplayName further down names a third. None of these methods calls another or
        /// falls back to it.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false)
        {
            string fieldName = "Public_Display_Name";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnPrivateDisplayName(bool includeTableName = false)
        {
            string fieldName = "Private_Display_Name";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// This method and FnIntercomGroupGUID return names differing only by "Member". A swapped
        /// call still produces a plausible column name and would not be caught at compile time.
        /// </summary>
        public string FnIntercomGroupMemberGUID(bool includeTableName = false)
        {
            string fieldName = "IntercomGroupMemberGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnIntercomGroupGUID(bool includeTableName = false)
        {
            string fieldName = "IntercomGroupGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnIntercomAddress(bool includeTableName = false)
        {
            string fieldName = "Intercom_Address";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The call pick-up pair repeats the intercom member-versus-group pattern:
        /// "CallPickUpGroupMemberGUID" here and "CallPickUpGroupGUID" next, differing only by
        /// "Member".
        /// </summary>
        public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
        {
            string fieldName = "CallPickUpGroupMemberGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnCallPickUpGroupGUID(bool includeTableName = false)
        {
            string fieldName = "CallPickUpGroupGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnCPUOptions(bool includeTableName = false)
        {
            string fieldName = "CPU_Options";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "AutomaticCallDistributionMemberGUID". Its partner group column comes from
        /// FnAcdGroupGUID, whose name starts differently, so a search for one spelling does not
        /// find the other.
        /// </summary>
        public string FnAutomaticCallDistributionMemberGUID(bool includeTableName = false)
        {
            string fieldName = "AutomaticCallDistributionMemberGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnAcdGroupGUID(bool includeTableName = false)
        {
            string fieldName = "AcdGroupGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnPosition() returns "Position", a single word with no underscore; FnPosition(true)
        /// gives "ConfiguredSetButton.Position", 28 characters.
        /// </summary>
        public string FnPosition(bool includeTableName = false)
        {
            string fieldName = "Position";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnIsPrimary(true) gives "ConfiguredSetButton.Is_Primary"; the stored name has the
        /// underscore that the method name lacks.
        /// </summary>
        public string FnIsPrimary(bool includeTableName = false)
        {
            string fieldName = "Is_Primary";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnClassOfServiceGUID(bool includeTableName = false)
        {
            string fieldName = "ClassOfServiceGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnCOSNameGUID returns "COSNameGUID", a different column from FnClassOfServiceGUID just
        /// above. The same split holds for FnCORNameGUID and FnClassOfRestrictionGUID.
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false)
        {
            string fieldName = "COSNameGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnClassOfRestrictionGUID(bool includeTableName = false)
        {
            string fieldName = "ClassOfRestrictionGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnCORNameGUID(bool includeTableName = false)
        {
            string fieldName = "CORNameGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnClassOfServiceDataGUID(bool includeTableName = false)
        {
            string fieldName = "ClassOfServiceDataGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
        {
            string fieldName = "ClassOfRestrictionDataGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "DirectoryLinePropertiesGUID". FnDirLinePropsGUID further down returns the
        /// separate "DirLinePropsGUID", so the two methods are not interchangeable.
        /// </summary>
        public string FnDirectoryLinePropertiesGUID(bool includeTableName = false)
        {
            string fieldName = "DirectoryLinePropertiesGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = "SwitchGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnSwitchGUID and FnPortGUID return PascalCase GUID names; FnPortGUID(true) gives
        /// "ConfiguredSetButton.PortGUID", 28 characters.
        /// </summary>
        public string FnPortGUID(bool includeTableName = false)
        {
            string fieldName = "PortGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
        {
            string fieldName = "ClassOfServiceVoiceGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
        {
            string fieldName = "ClassOfRestrictionVoiceGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnSwitchSpeedDialGroup1GUID and FnSwitchSpeedDialGroup2GUID are fixed to groups 1 and 2;
        /// no method takes a group number as a parameter.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
        {
            string fieldName = "SwitchSpeedDialGroup1GUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
        {
            string fieldName = "SwitchSpeedDialGroup2GUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Customer_Group"; FnCustomerSubGroup next returns "Customer_SubGroup", where
        /// SubGroup is one word after the underscore.
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false)
        {
            string fieldName = "Customer_Group";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnCustomerSubGroup(bool includeTableName = false)
        {
            string fieldName = "Customer_SubGroup";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Uppercase names such as CXGRP come back as the identifier's letters unchanged:
        /// FnCXGRP(true) gives "ConfiguredSetButton.CXGRP".
        /// </summary>
        public string FnCXGRP(bool includeTableName = false)
        {
            string fieldName = "CXGRP";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnRAX(bool includeTableName = false)
        {
            string fieldName = "RAX";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Ring_Type". FnButtonType's "Button_Type" and FnSIPClientType's
        /// "SIP_Client_Type" are separate columns despite the shared word.
        /// </summary>
        public string FnRingType(bool includeTableName = false)
        {
            string fieldName = "Ring_Type";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns only the column name "Password"; no column value is read or handled by this
        /// class.
        /// </summary>
        public string FnPassword(bool includeTableName = false)
        {
            string fieldName = "Password";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnProfile(bool includeTableName = false)
        {
            string fieldName = "Profile";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnFeaturePackageGUID(bool includeTableName = false)
        {
            string fieldName = "FeaturePackageGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnILNATT(bool includeTableName = false)
        {
            string fieldName = "ILNATT";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnZone(bool includeTableName = false)
        {
            string fieldName = "Zone";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Hunt", a different column from the "Switch_Hunt_Group" returned by
        /// FnSwitchHuntGroup.
        /// </summary>
        public string FnHunt(bool includeTableName = false)
        {
            string fieldName = "Hunt";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The SIP methods return underscored names that the method names do not show:
        /// FnSIPClientType gives "SIP_Client_Type" and FnSIPVMGName gives "SIP_VMG_Name".
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false)
        {
            string fieldName = "SIP_Client_Type";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSIPEPName(bool includeTableName = false)
        {
            string fieldName = "SIP_EP_Name";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSIPVMGName(bool includeTableName = false)
        {
            string fieldName = "SIP_VMG_Name";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSIPDN(bool includeTableName = false)
        {
            string fieldName = "SIP_DN";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSIPTimeZone(bool includeTableName = false)
        {
            string fieldName = "SIP_Time_Zone";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSIPLocation(bool includeTableName = false)
        {
            string fieldName = "SIP_Location";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSIPPackage(bool includeTableName = false)
        {
            string fieldName = "SIP_Package";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnSIPURI(true) gives "ConfiguredSetButton.SIP_URI", 27 characters: the 20-character
        /// prefix plus the 7-character column name.
        /// </summary>
        public string FnSIPURI(bool includeTableName = false)
        {
            string fieldName = "SIP_URI";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSIPSubDomain(bool includeTableName = false)
        {
            string fieldName = "SIP_Sub_Domain";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnSIPGroupDN and FnSIPGroupType close the SIP block; like the rest of it, each value
        /// keeps the underscores that its method name drops.
        /// </summary>
        public string FnSIPGroupDN(bool includeTableName = false)
        {
            string fieldName = "SIP_Group_DN";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSIPGroupType(bool includeTableName = false)
        {
            string fieldName = "SIP_Group_Type";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnCICMUser(bool includeTableName = false)
        {
            string fieldName = "CICM_User";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnEnterprise(bool includeTableName = false)
        {
            string fieldName = "Enterprise";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnLineClassCodeGUID and FnDataLineClassCodeGUID differ only by the "Data" prefix and
        /// return the names of separate columns.
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            string fieldName = "LineClassCodeGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDataLineClassCodeGUID(bool includeTableName = false)
        {
            string fieldName = "DataLineClassCodeGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSwitchHuntGroup(bool includeTableName = false)
        {
            string fieldName = "Switch_Hunt_Group";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnLHK through FnIAPG return their identifiers unchanged; a prefixed call such as
        /// FnLHK(true) gives "ConfiguredSetButton.LHK", 23 characters.
        /// </summary>
        public string FnLHK(bool includeTableName = false)
        {
            string fieldName = "LHK";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnFDN(bool includeTableName = false)
        {
            string fieldName = "FDN";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDES(bool includeTableName = false)
        {
            string fieldName = "DES";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnLNRS(bool includeTableName = false)
        {
            string fieldName = "LNRS";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnLPK(bool includeTableName = false)
        {
            string fieldName = "LPK";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnRCO(bool includeTableName = false)
        {
            string fieldName = "RCO";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnAST(bool includeTableName = false)
        {
            string fieldName = "AST";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnIAPG(bool includeTableName = false)
        {
            string fieldName = "IAPG";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnVoiceMail(bool includeTableName = false)
        {
            string fieldName = "VoiceMail";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "DirectoryLineGUID". FnPrimaryDirectoryLineListingGUID and FnSetButtonGUID,
        /// which follow, name further separate columns, distinct from FnGUID and FnSetGUID near the
        /// top.
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string fieldName = "DirectoryLineGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
        {
            string fieldName = "PrimaryDirectoryLineListingGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnSetButtonGUID(bool includeTableName = false)
        {
            string fieldName = "SetButtonGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// This is the short-spelled partner of FnDirectoryLinePropertiesGUID; each returns only
        /// its own column name, and neither calls the other.
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false)
        {
            string fieldName = "DirLinePropsGUID";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnTroublePriority(bool includeTableName = false)
        {
            string fieldName = "Trouble_Priority";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns the date column name only; nothing here deals with the column's type or date
        /// format.
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false)
        {
            string fieldName = "Yearly_Audit_Date";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnInstallDate(bool includeTableName = false)
        {
            string fieldName = "Install_Date";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnPersonnel(bool includeTableName = false)
        {
            string fieldName = "Personnel";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnJobDescription(bool includeTableName = false)
        {
            string fieldName = "Job_Description";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string fieldName = "Office_Symbol";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string fieldName = "Contact_Phone_Number";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnKeyWord(bool includeTableName = false)
        {
            string fieldName = "Key_Word";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnLongDisplayName(bool includeTableName = false)
        {
            string fieldName = "Long_Display_Name";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnPublishing(bool includeTableName = false)
        {
            string fieldName = "Publishing";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Alt_Number". The directory-related methods around it each return one fixed
        /// underscored column name, with no shared logic between them.
        /// </summary>
        public string FnAltNumber(bool includeTableName = false)
        {
            string fieldName = "Alt_Number";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnDirectoryMisc1 to FnDirectoryMisc10 are ten fixed methods rather than one taking an
        /// index. FnDirectoryMisc3(true) gives "ConfiguredSetButton.Directory_Misc_3", and an
        /// eleventh column would need both a new method and a new constant.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_1";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_2";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_3";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_4";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_5";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_6";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_7";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_8";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_9";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// This is the only two-digit name in the series. "Directory_Misc_10" is one character
        /// longer than the others, giving 37 characters once prefixed.
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string fieldName = "Directory_Misc_10";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// This is the last of the 97 methods and mirrors SchemaDef.FdCallAppearanceNumber;
        /// FnCallAppearanceNumber(true) gives "ConfiguredSetButton.Call_Appearance_Number", a
        /// 42-character string.
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false)
        {
            string fieldName = "Call_Appearance_Number";
            if (includeTableName)
            {
                fieldName = "ConfiguredSetButton." + fieldName;
            }
            return fieldName;
        }

    }

}
