/*
 * Maps one row of the ConfiguredSetDevice table or view onto an object, with one public property
 * per column and no logic beyond a copy method. Every property carries two attributes with the
 * same column string. One is an NPoco Column, which the NPoco mapper uses; the other is a
 * ColumnAttribute from the project's Reflection namespace. The Query class in this namespace
 * passes this type as the type argument of CommonQuery. Copy returns a shallow clone, so a copy's
 * scalar properties can change without touching the original.
 */
using NPoco = Unique.Lib.NPoco;

using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetDevice
{
    /// <summary>
    /// Serializable marks the class for .NET runtime serialization, and every property type used
    /// here is itself serializable. Because ExplicitColumns is set, NPoco maps only properties that
    /// carry an NPoco Column attribute, so a new property without one is ignored by NPoco. Both the
    /// NPoco table name and TableOrView name ConfiguredSetDevice and must change together.
    /// </summary>
    [System.Serializable]
    [TableOrView("ConfiguredSetDevice")]
    [NPoco.TableName("ConfiguredSetDevice")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is a non-nullable Guid, so a newly constructed DTOBasic holds Guid.Empty here until
        /// it is assigned.
        /// </summary>
        [NPoco.Column("GUID")]
        [ColumnAttribute("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// SiteGUID is the only other non-nullable Guid, so it also starts as Guid.Empty on a new
        /// instance. Every later Guid property is Guid? and can hold null.
        /// </summary>
        [NPoco.Column("SiteGUID")]
        [ColumnAttribute("SiteGUID")]
        public System.Guid SiteGUID { get; set; }

        /// <summary>
        /// From here on the reference columns are Guid?, so code reading them must check HasValue
        /// before Value; reading Value when it is null throws InvalidOperationException.
        /// </summary>
        [NPoco.Column("SwitchGUID")]
        [ColumnAttribute("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }

        [NPoco.Column("OrganizationGUID")]
        [ColumnAttribute("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }

        [NPoco.Column("SubscriberGUID")]
        [ColumnAttribute("SubscriberGUID")]
        public System.Guid? SubscriberGUID { get; set; }

        [NPoco.Column("SetTemplateGUID")]
        [ColumnAttribute("SetTemplateGUID")]
        public System.Guid? SetTemplateGUID { get; set; }

        [NPoco.Column("SetTypeGUID")]
        [ColumnAttribute("SetTypeGUID")]
        public System.Guid? SetTypeGUID { get; set; }

        /// <summary>
        /// The C# name drops the underscores but both attribute strings keep them. Under
        /// ExplicitColumns only the attribute string decides the mapping, so renaming the property
        /// keeps the same column, while editing the string points it at a different one.
        /// </summary>
        [NPoco.Column("Set_Name_In_Switch")]
        [ColumnAttribute("Set_Name_In_Switch")]
        public string SetNameInSwitch { get; set; }

        /// <summary>
        /// int? rather than int, so a missing value stays null instead of becoming 0; RAX below
        /// works the same way.
        /// </summary>
        [NPoco.Column("Primary_Number_Button")]
        [ColumnAttribute("Primary_Number_Button")]
        public int? PrimaryNumberButton { get; set; }

        [NPoco.Column("NumberPlanListingGUID")]
        [ColumnAttribute("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID { get; set; }

        /// <summary>
        /// PortGUID and the PortDescription string further down are separate columns, and nothing
        /// in this class keeps them consistent.
        /// </summary>
        [NPoco.Column("PortGUID")]
        [ColumnAttribute("PortGUID")]
        public System.Guid? PortGUID { get; set; }

        [NPoco.Column("EmergencyResponseLocationGUID")]
        [ColumnAttribute("EmergencyResponseLocationGUID")]
        public System.Guid? EmergencyResponseLocationGUID { get; set; }

        /// <summary>
        /// byte? holds 0 through 255 or null. Assigning a larger int needs an explicit cast, and in
        /// unchecked code (byte)300 becomes 44.
        /// </summary>
        [NPoco.Column("Active_Or_Suspended")]
        [ColumnAttribute("Active_Or_Suspended")]
        public byte? ActiveOrSuspended { get; set; }

        [NPoco.Column("FeatureKeyMapGUID")]
        [ColumnAttribute("FeatureKeyMapGUID")]
        public System.Guid? FeatureKeyMapGUID { get; set; }

        [NPoco.Column("CallPickUpGroupGUID")]
        [ColumnAttribute("CallPickUpGroupGUID")]
        public System.Guid? CallPickUpGroupGUID { get; set; }

        [NPoco.Column("ClassOfServiceGUID")]
        [ColumnAttribute("ClassOfServiceGUID")]
        public System.Guid? ClassOfServiceGUID { get; set; }

        /// <summary>
        /// COSNameGUID and CORNameGUID sit beside ClassOfServiceGUID and ClassOfRestrictionGUID as
        /// separate nullable columns, each mapped on its own.
        /// </summary>
        [NPoco.Column("COSNameGUID")]
        [ColumnAttribute("COSNameGUID")]
        public System.Guid? COSNameGUID { get; set; }

        [NPoco.Column("ClassOfRestrictionGUID")]
        [ColumnAttribute("ClassOfRestrictionGUID")]
        public System.Guid? ClassOfRestrictionGUID { get; set; }

        [NPoco.Column("CORNameGUID")]
        [ColumnAttribute("CORNameGUID")]
        public System.Guid? CORNameGUID { get; set; }

        [NPoco.Column("LineClassCodeGUID")]
        [ColumnAttribute("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID { get; set; }

        /// <summary>
        /// The Data and Voice variants below are further independent nullable references, so
        /// setting one leaves the others as they were.
        /// </summary>
        [NPoco.Column("ClassOfServiceDataGUID")]
        [ColumnAttribute("ClassOfServiceDataGUID")]
        public System.Guid? ClassOfServiceDataGUID { get; set; }

        [NPoco.Column("ClassOfRestrictionDataGUID")]
        [ColumnAttribute("ClassOfRestrictionDataGUID")]
        public System.Guid? ClassOfRestrictionDataGUID { get; set; }

        [NPoco.Column("DataLineClassCodeGUID")]
        [ColumnAttribute("DataLineClassCodeGUID")]
        public System.Guid? DataLineClassCodeGUID { get; set; }

        [NPoco.Column("ClassOfServiceVoiceGUID")]
        [ColumnAttribute("ClassOfServiceVoiceGUID")]
        public System.Guid? ClassOfServiceVoiceGUID { get; set; }

        [NPoco.Column("ClassOfRestrictionVoiceGUID")]
        [ColumnAttribute("ClassOfRestrictionVoiceGUID")]
        public System.Guid? ClassOfRestrictionVoiceGUID { get; set; }

        /// <summary>
        /// The two numbered speed-dial group references are separate columns rather than a
        /// collection, so a third would need a new column, a new property and both attributes.
        /// </summary>
        [NPoco.Column("SwitchSpeedDialGroup1GUID")]
        [ColumnAttribute("SwitchSpeedDialGroup1GUID")]
        public System.Guid? SwitchSpeedDialGroup1GUID { get; set; }

        [NPoco.Column("SwitchSpeedDialGroup2GUID")]
        [ColumnAttribute("SwitchSpeedDialGroup2GUID")]
        public System.Guid? SwitchSpeedDialGroup2GUID { get; set; }

        /// <summary>
        /// Customer_Group and Customer_SubGroup are independent strings, and null and the empty
        /// string are distinct values for each.
        /// </summary>
        [NPoco.Column("Customer_Group")]
        [ColumnAttribute("Customer_Group")]
        public string CustomerGroup { get; set; }

        [NPoco.Column("Customer_SubGroup")]
        [ColumnAttribute("Customer_SubGroup")]
        public string CustomerSubGroup { get; set; }

        [NPoco.Column("CXGRP")]
        [ColumnAttribute("CXGRP")]
        public string CXGRP { get; set; }

        [NPoco.Column("RAX")]
        [ColumnAttribute("RAX")]
        public int? RAX { get; set; }

        [NPoco.Column("Ring_Type")]
        [ColumnAttribute("Ring_Type")]
        public string RingType { get; set; }

        /// <summary>
        /// Password is mapped like any other string column, so it is serialized and duplicated by
        /// Copy along with the rest of the row.
        /// </summary>
        [NPoco.Column("Password")]
        [ColumnAttribute("Password")]
        public string Password { get; set; }

        [NPoco.Column("Profile")]
        [ColumnAttribute("Profile")]
        public string Profile { get; set; }

        [NPoco.Column("FeaturePackageGUID")]
        [ColumnAttribute("FeaturePackageGUID")]
        public System.Guid? FeaturePackageGUID { get; set; }

        [NPoco.Column("ILNATT")]
        [ColumnAttribute("ILNATT")]
        public string ILNATT { get; set; }

        [NPoco.Column("Zone")]
        [ColumnAttribute("Zone")]
        public string Zone { get; set; }

        [NPoco.Column("Key_Dial_Tone_Feature")]
        [ColumnAttribute("Key_Dial_Tone_Feature")]
        public string KeyDialToneFeature { get; set; }

        [NPoco.Column("Hunt")]
        [ColumnAttribute("Hunt")]
        public string Hunt { get; set; }

        /// <summary>
        /// The SIP_ columns from here through SIP_Group_Type each map to a plain string whose
        /// property name drops the underscores.
        /// </summary>
        [NPoco.Column("SIP_Client_Type")]
        [ColumnAttribute("SIP_Client_Type")]
        public string SIPClientType { get; set; }

        [NPoco.Column("SIP_EP_Name")]
        [ColumnAttribute("SIP_EP_Name")]
        public string SIPEPName { get; set; }

        [NPoco.Column("SIP_VMG_Name")]
        [ColumnAttribute("SIP_VMG_Name")]
        public string SIPVMGName { get; set; }

        [NPoco.Column("SIP_DN")]
        [ColumnAttribute("SIP_DN")]
        public string SIPDN { get; set; }

        [NPoco.Column("SIP_Time_Zone")]
        [ColumnAttribute("SIP_Time_Zone")]
        public string SIPTimeZone { get; set; }

        [NPoco.Column("SIP_Location")]
        [ColumnAttribute("SIP_Location")]
        public string SIPLocation { get; set; }

        [NPoco.Column("SIP_Package")]
        [ColumnAttribute("SIP_Package")]
        public string SIPPackage { get; set; }

        [NPoco.Column("SIP_URI")]
        [ColumnAttribute("SIP_URI")]
        public string SIPURI { get; set; }

        [NPoco.Column("SIP_Sub_Domain")]
        [ColumnAttribute("SIP_Sub_Domain")]
        public string SIPSubDomain { get; set; }

        [NPoco.Column("SIP_Group_DN")]
        [ColumnAttribute("SIP_Group_DN")]
        public string SIPGroupDN { get; set; }

        [NPoco.Column("SIP_Group_Type")]
        [ColumnAttribute("SIP_Group_Type")]
        public string SIPGroupType { get; set; }

        [NPoco.Column("CICM_User")]
        [ColumnAttribute("CICM_User")]
        public string CICMUser { get; set; }

        [NPoco.Column("Enterprise")]
        [ColumnAttribute("Enterprise")]
        public string Enterprise { get; set; }

        [NPoco.Column("Switch_Hunt_Group")]
        [ColumnAttribute("Switch_Hunt_Group")]
        public string SwitchHuntGroup { get; set; }

        [NPoco.Column("LHK")]
        [ColumnAttribute("LHK")]
        public string LHK { get; set; }

        [NPoco.Column("FDN")]
        [ColumnAttribute("FDN")]
        public string FDN { get; set; }

        [NPoco.Column("DES")]
        [ColumnAttribute("DES")]
        public string DES { get; set; }

        [NPoco.Column("LNRS")]
        [ColumnAttribute("LNRS")]
        public string LNRS { get; set; }

        [NPoco.Column("LPK")]
        [ColumnAttribute("LPK")]
        public string LPK { get; set; }

        /// <summary>
        /// RCO and IAPG are byte? while their short-named neighbours are strings, so they take
        /// numbers from 0 to 255 or null.
        /// </summary>
        [NPoco.Column("RCO")]
        [ColumnAttribute("RCO")]
        public byte? RCO { get; set; }

        [NPoco.Column("AST")]
        [ColumnAttribute("AST")]
        public string AST { get; set; }

        [NPoco.Column("IAPG")]
        [ColumnAttribute("IAPG")]
        public byte? IAPG { get; set; }

        [NPoco.Column("VoiceMail")]
        [ColumnAttribute("VoiceMail")]
        public string VoiceMail { get; set; }

        [NPoco.Column("Set_Device_Identifier")]
        [ColumnAttribute("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }

        /// <summary>
        /// The TCOGuid property keeps the casing of its column string, unlike the GUID-suffixed
        /// names above, and the attribute string must match that column name as written.
        /// </summary>
        [NPoco.Column("TCOGuid")]
        [ColumnAttribute("TCOGuid")]
        public System.Guid? TCOGuid { get; set; }

        [NPoco.Column("PortDescription")]
        [ColumnAttribute("PortDescription")]
        public string PortDescription { get; set; }

        /// <summary>
        /// PendingScripts is the only array-typed property. Copy shares this same byte[] instance
        /// between the clone and the original, so changing an element through one changes the
        /// other.
        /// </summary>
        [NPoco.Column("PendingScripts")]
        [ColumnAttribute("PendingScripts")]
        public byte[] PendingScripts { get; set; }

        [NPoco.Column("Trouble_Restoration_Priority")]
        [ColumnAttribute("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }

        [NPoco.Column("IP_Address")]
        [ColumnAttribute("IP_Address")]
        public string IPAddress { get; set; }

        [NPoco.Column("MAC_Address")]
        [ColumnAttribute("MAC_Address")]
        public string MACAddress { get; set; }

        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are twenty separate string columns with no indexed
        /// access, so code handling all of them must name each property or walk the attributes.
        /// </summary>
        [NPoco.Column("Set_Misc_1")]
        [ColumnAttribute("Set_Misc_1")]
        public string SetMisc1 { get; set; }

        [NPoco.Column("Set_Misc_2")]
        [ColumnAttribute("Set_Misc_2")]
        public string SetMisc2 { get; set; }

        [NPoco.Column("Set_Misc_3")]
        [ColumnAttribute("Set_Misc_3")]
        public string SetMisc3 { get; set; }

        [NPoco.Column("Set_Misc_4")]
        [ColumnAttribute("Set_Misc_4")]
        public string SetMisc4 { get; set; }

        [NPoco.Column("Set_Misc_5")]
        [ColumnAttribute("Set_Misc_5")]
        public string SetMisc5 { get; set; }

        [NPoco.Column("Set_Misc_6")]
        [ColumnAttribute("Set_Misc_6")]
        public string SetMisc6 { get; set; }

        [NPoco.Column("Set_Misc_7")]
        [ColumnAttribute("Set_Misc_7")]
        public string SetMisc7 { get; set; }

        [NPoco.Column("Set_Misc_8")]
        [ColumnAttribute("Set_Misc_8")]
        public string SetMisc8 { get; set; }

        [NPoco.Column("Set_Misc_9")]
        [ColumnAttribute("Set_Misc_9")]
        public string SetMisc9 { get; set; }

        [NPoco.Column("Set_Misc_10")]
        [ColumnAttribute("Set_Misc_10")]
        public string SetMisc10 { get; set; }

        [NPoco.Column("Set_Misc_11")]
        [ColumnAttribute("Set_Misc_11")]
        public string SetMisc11 { get; set; }

        [NPoco.Column("Set_Misc_12")]
        [ColumnAttribute("Set_Misc_12")]
        public string SetMisc12 { get; set; }

        [NPoco.Column("Set_Misc_13")]
        [ColumnAttribute("Set_Misc_13")]
        public string SetMisc13 { get; set; }

        [NPoco.Column("Set_Misc_14")]
        [ColumnAttribute("Set_Misc_14")]
        public string SetMisc14 { get; set; }

        [NPoco.Column("Set_Misc_15")]
        [ColumnAttribute("Set_Misc_15")]
        public string SetMisc15 { get; set; }

        [NPoco.Column("Set_Misc_16")]
        [ColumnAttribute("Set_Misc_16")]
        public string SetMisc16 { get; set; }

        [NPoco.Column("Set_Misc_17")]
        [ColumnAttribute("Set_Misc_17")]
        public string SetMisc17 { get; set; }

        [NPoco.Column("Set_Misc_18")]
        [ColumnAttribute("Set_Misc_18")]
        public string SetMisc18 { get; set; }

        [NPoco.Column("Set_Misc_19")]
        [ColumnAttribute("Set_Misc_19")]
        public string SetMisc19 { get; set; }

        [NPoco.Column("Set_Misc_20")]
        [ColumnAttribute("Set_Misc_20")]
        public string SetMisc20 { get; set; }

        /// <summary>
        /// bool? gives three states: true, false, and null when no value is stored.
        /// </summary>
        [NPoco.Column("Hybrid_Digital")]
        [ColumnAttribute("Hybrid_Digital")]
        public bool? HybridDigital { get; set; }

        [NPoco.Column("Coverage_Path_1")]
        [ColumnAttribute("Coverage_Path_1")]
        public string CoveragePath1 { get; set; }

        [NPoco.Column("Coverage_Path_2")]
        [ColumnAttribute("Coverage_Path_2")]
        public string CoveragePath2 { get; set; }

        /// <summary>
        /// These three nullable references are independent columns like the Guid? ones above.
        /// </summary>
        [NPoco.Column("PrimaryDirectoryLineListingGUID")]
        [ColumnAttribute("PrimaryDirectoryLineListingGUID")]
        public System.Guid? PrimaryDirectoryLineListingGUID { get; set; }

        [NPoco.Column("SetButtonGUID")]
        [ColumnAttribute("SetButtonGUID")]
        public System.Guid? SetButtonGUID { get; set; }

        [NPoco.Column("DirLinePropsGUID")]
        [ColumnAttribute("DirLinePropsGUID")]
        public System.Guid? DirLinePropsGUID { get; set; }

        [NPoco.Column("Trouble_Priority")]
        [ColumnAttribute("Trouble_Priority")]
        public string TroublePriority { get; set; }

        /// <summary>
        /// Nullable DateTime, so null means no date is stored. DateTime carries no offset, so any
        /// time zone handling happens outside this class.
        /// </summary>
        [NPoco.Column("Yearly_Audit_Date")]
        [ColumnAttribute("Yearly_Audit_Date")]
        public System.DateTime? YearlyAuditDate { get; set; }

        [NPoco.Column("Install_Date")]
        [ColumnAttribute("Install_Date")]
        public System.DateTime? InstallDate { get; set; }

        [NPoco.Column("Personnel")]
        [ColumnAttribute("Personnel")]
        public string Personnel { get; set; }

        [NPoco.Column("Job_Description")]
        [ColumnAttribute("Job_Description")]
        public string JobDescription { get; set; }

        [NPoco.Column("Office_Symbol")]
        [ColumnAttribute("Office_Symbol")]
        public string OfficeSymbol { get; set; }

        [NPoco.Column("Contact_Phone_Number")]
        [ColumnAttribute("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        [NPoco.Column("Key_Word")]
        [ColumnAttribute("Key_Word")]
        public string KeyWord { get; set; }

        [NPoco.Column("Public_Display_Name")]
        [ColumnAttribute("Public_Display_Name")]
        public string PublicDisplayName { get; set; }

        [NPoco.Column("Private_Display_Name")]
        [ColumnAttribute("Private_Display_Name")]
        public string PrivateDisplayName { get; set; }

        [NPoco.Column("Long_Display_Name")]
        [ColumnAttribute("Long_Display_Name")]
        public string LongDisplayName { get; set; }

        /// <summary>
        /// Publishing is another byte? column, taking 0 to 255 or null.
        /// </summary>
        [NPoco.Column("Publishing")]
        [ColumnAttribute("Publishing")]
        public byte? Publishing { get; set; }

        [NPoco.Column("Alt_Number")]
        [ColumnAttribute("Alt_Number")]
        public string AltNumber { get; set; }

        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 follow the Set_Misc pattern, with ten
        /// separate string columns.
        /// </summary>
        [NPoco.Column("Directory_Misc_1")]
        [ColumnAttribute("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }

        [NPoco.Column("Directory_Misc_2")]
        [ColumnAttribute("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }

        [NPoco.Column("Directory_Misc_3")]
        [ColumnAttribute("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }

        [NPoco.Column("Directory_Misc_4")]
        [ColumnAttribute("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }

        [NPoco.Column("Directory_Misc_5")]
        [ColumnAttribute("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }

        [NPoco.Column("Directory_Misc_6")]
        [ColumnAttribute("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }

        [NPoco.Column("Directory_Misc_7")]
        [ColumnAttribute("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }

        [NPoco.Column("Directory_Misc_8")]
        [ColumnAttribute("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }

        [NPoco.Column("Directory_Misc_9")]
        [ColumnAttribute("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }

        [NPoco.Column("Directory_Misc_10")]
        [ColumnAttribute("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }

        /// <summary>
        /// This is the last mapped column. Any column added after it needs both attributes, or
        /// NPoco will not map it under ExplicitColumns.
        /// </summary>
        [NPoco.Column("Call_Appearance_Number")]
        [ColumnAttribute("Call_Appearance_Number")]
        public byte? CallAppearanceNumber { get; set; }

        /// <summary>
        /// Every property is copied shallowly. Value types end up independent in the copy, and
        /// strings can be shared because they are immutable, but PendingScripts points to one array
        /// from both objects.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies fields without running a constructor and keeps the runtime
            // type, so the cast to DTOBasic holds for subclasses too.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
