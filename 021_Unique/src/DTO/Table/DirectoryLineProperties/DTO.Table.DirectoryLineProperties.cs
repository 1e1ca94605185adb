/*
 * Holds the database names for the DirectoryLineProperties table as compile-time string constants,
 * so other code can refer to the table and its columns without repeating literals. Each Fd
 * constant pairs a C# identifier with the exact column text. Because they are const, their values
 * are copied into callers at compile time, so changing one needs a rebuild of every assembly that
 * uses it.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.DirectoryLineProperties
{
    /// <summary>
    /// The constants are plain text, and nothing in this class checks them against the table.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The bare table or view name, with no schema prefix and no quoting.
        /// </summary>
        public const string TableOrViewName = "DirectoryLineProperties";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdPortGUID = "PortGUID";
        public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
        public const string FdClassOfServiceDataGUID = "ClassOfServiceDataGUID";
        public const string FdClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
        public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
        public const string FdClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
        public const string FdClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
        public const string FdSwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
        public const string FdSwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
        /// <summary>
        /// The identifier drops the underscore while the column text keeps it: FdCustomerGroup
        /// holds "Customer_Group". The same pattern runs through Ring_Type, Key_Dial_Tone_Feature,
        /// the SIP_ columns and others, so take the column from the constant rather than deriving
        /// it from the identifier.
        /// </summary>
        public const string FdCustomerGroup = "Customer_Group";
        public const string FdCustomerSubGroup = "Customer_SubGroup";
        /// <summary>
        /// Short upper-case names such as this one and FdLHK through FdIAPG are stored exactly as
        /// given, and the constant name is just Fd followed by the column text.
        /// </summary>
        public const string FdCXGRP = "CXGRP";
        public const string FdRAX = "RAX";
        public const string FdRingType = "Ring_Type";
        public const string FdPassword = "Password";
        public const string FdProfile = "Profile";
        public const string FdFeaturePackageGUID = "FeaturePackageGUID";
        public const string FdILNATT = "ILNATT";
        public const string FdZone = "Zone";
        public const string FdKeyDialToneFeature = "Key_Dial_Tone_Feature";
        public const string FdCOSNameGUID = "COSNameGUID";
        public const string FdCORNameGUID = "CORNameGUID";
        public const string FdHunt = "Hunt";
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
        public const string FdLineClassCodeGUID = "LineClassCodeGUID";
        public const string FdDataLineClassCodeGUID = "DataLineClassCodeGUID";
        public const string FdSwitchHuntGroup = "Switch_Hunt_Group";
        public const string FdLHK = "LHK";
        public const string FdFDN = "FDN";
        public const string FdDES = "DES";
        public const string FdLNRS = "LNRS";
        public const string FdLPK = "LPK";
        public const string FdRCO = "RCO";
        public const string FdAST = "AST";
        public const string FdIAPG = "IAPG";
        public const string FdVoiceMail = "VoiceMail";
    }
}
