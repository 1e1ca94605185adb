/*
 * Maps each row of the table or view named ConfiguredSetButtonProperties onto a DTOBasic object,
 * for both NPoco and the project's own reflection-based column lookup. It also lists the column
 * names of ConfiguredSetButtonDetails as string constants. DTOBasic has one property per column,
 * and each property names that column twice, once for each mapper. Query closes the generic
 * CommonQuery over DTOBasic so callers get a typed query without declaring anything new. SchemaDef
 * shares no state with the other two types and holds only names, but its button columns repeat
 * DTOBasic's column names, so renaming a column in one place leaves the other stale.
 */
namespace Unique.DTO.View.ConfiguredSetButtonProperties
{
    using System;

    using global::Unique.Lib.NPoco;

    /// <summary>
    /// Serializable works here because every property type (Guid, byte, int, string, DateTime and
    /// their Nullable forms) is itself serializable. No field needs to be marked NonSerialized.
    /// </summary>
    [Serializable]
    [global::Unique.Utilities.DTO.Reflection.TableOrView("ConfiguredSetButtonProperties")]
    [TableName("ConfiguredSetButtonProperties")]
    [ExplicitColumns]
    public class DTOBasic : global::Unique.CoreBase.DTO.IDTOBase
    {
        /// <summary>
        /// Column names may differ from property names (Button_Number maps to ButtonNumber), so the
        /// mapping depends on the attribute strings alone. In every property of this class, the
        /// NPoco name and the reflection name are identical. A rename must change both strings, and
        /// the matching SchemaDef constant, together.
        /// </summary>
        [Column("SetButtonGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
        public System.Guid SetButtonGUID { get; set; }

        [Column("SetGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("SetGUID")]
        public System.Guid SetGUID { get; set; }

        /// <summary>
        /// ButtonNumber, ButtonType and ButtonChannel are non-nullable bytes. Each holds 0 to 255
        /// and defaults to 0, which cannot be told apart from a stored 0.
        /// </summary>
        [Column("Button_Number")]
        [global::Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        public byte ButtonNumber { get; set; }

        [Column("Button_Type")]
        [global::Unique.Utilities.DTO.Reflection.Column("Button_Type")]
        public byte ButtonType { get; set; }

        [Column("Button_Channel")]
        [global::Unique.Utilities.DTO.Reflection.Column("Button_Channel")]
        public byte ButtonChannel { get; set; }

        /// <summary>
        /// The Nullable&lt;Guid&gt; properties from here onward can hold null. A row with no linked
        /// record then gives HasValue false instead of Guid.Empty.
        /// </summary>
        [Column("DirectoryLineGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
        public Nullable<System.Guid> DirectoryLineGUID { get; set; }

        [Column("NumberPlanListingGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
        public Nullable<System.Guid> NumberPlanListingGUID { get; set; }

        [Column("PrimaryDirectoryLineListingGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("PrimaryDirectoryLineListingGUID")]
        public Nullable<System.Guid> PrimaryDirectoryLineListingGUID { get; set; }

        /// <summary>
        /// DirLinePropsGUID and DirectoryLinePropertiesGUID further down are two separate columns
        /// with separate properties. Setting one does not change the other.
        /// </summary>
        [Column("DirLinePropsGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("DirLinePropsGUID")]
        public Nullable<System.Guid> DirLinePropsGUID { get; set; }

        /// <summary>
        /// TroublePriority is a string, not a number, so ordering by it compares text: "10" sorts
        /// before "9".
        /// </summary>
        [Column("Trouble_Priority")]
        [global::Unique.Utilities.DTO.Reflection.Column("Trouble_Priority")]
        public string TroublePriority { get; set; }

        /// <summary>
        /// YearlyAuditDate and InstallDate are nullable DateTime values. Null means the column held
        /// no date, and DateTime.MinValue is not used as a marker.
        /// </summary>
        [Column("Yearly_Audit_Date")]
        [global::Unique.Utilities.DTO.Reflection.Column("Yearly_Audit_Date")]
        public Nullable<System.DateTime> YearlyAuditDate { get; set; }

        [Column("Install_Date")]
        [global::Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        public Nullable<System.DateTime> InstallDate { get; set; }

        [Column("Personnel")]
        [global::Unique.Utilities.DTO.Reflection.Column("Personnel")]
        public string Personnel { get; set; }

        [Column("Job_Description")]
        [global::Unique.Utilities.DTO.Reflection.Column("Job_Description")]
        public string JobDescription { get; set; }

        [Column("Office_Symbol")]
        [global::Unique.Utilities.DTO.Reflection.Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }

        [Column("Contact_Phone_Number")]
        [global::Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        [Column("Key_Word")]
        [global::Unique.Utilities.DTO.Reflection.Column("Key_Word")]
        public string KeyWord { get; set; }

        [Column("Public_Display_Name")]
        [global::Unique.Utilities.DTO.Reflection.Column("Public_Display_Name")]
        public string PublicDisplayName { get; set; }

        [Column("Private_Display_Name")]
        [global::Unique.Utilities.DTO.Reflection.Column("Private_Display_Name")]
        public string PrivateDisplayName { get; set; }

        [Column("Long_Display_Name")]
        [global::Unique.Utilities.DTO.Reflection.Column("Long_Display_Name")]
        public string LongDisplayName { get; set; }

        /// <summary>
        /// Publishing is one of the nullable byte columns, along with CallAppearanceNumber,
        /// ActiveOrSuspended, RCO and IAPG. Each holds null or 0 to 255.
        /// </summary>
        [Column("Publishing")]
        [global::Unique.Utilities.DTO.Reflection.Column("Publishing")]
        public Nullable<byte> Publishing { get; set; }

        [Column("Alt_Number")]
        [global::Unique.Utilities.DTO.Reflection.Column("Alt_Number")]
        public string AltNumber { get; set; }

        /// <summary>
        /// The ten Directory_Misc columns each map one-to-one to the property with the same suffix.
        /// There is no array or indexer over them, so code that loops over them has to name each
        /// one.
        /// </summary>
        [Column("Directory_Misc_1")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }

        [Column("Directory_Misc_2")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }

        [Column("Directory_Misc_3")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }

        [Column("Directory_Misc_4")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }

        [Column("Directory_Misc_5")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }

        [Column("Directory_Misc_6")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }

        [Column("Directory_Misc_7")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }

        [Column("Directory_Misc_8")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }

        [Column("Directory_Misc_9")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }

        [Column("Directory_Misc_10")]
        [global::Unique.Utilities.DTO.Reflection.Column("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }

        /// <summary>
        /// CallAppearanceNumber is nullable, unlike ButtonNumber. A button row can therefore report
        /// no call appearance at all.
        /// </summary>
        [Column("Call_Appearance_Number")]
        [global::Unique.Utilities.DTO.Reflection.Column("Call_Appearance_Number")]
        public Nullable<byte> CallAppearanceNumber { get; set; }

        /// <summary>
        /// ActiveOrSuspended is kept as a raw nullable byte. This class gives no meaning to its
        /// values and does not check them.
        /// </summary>
        [Column("Active_Or_Suspended")]
        [global::Unique.Utilities.DTO.Reflection.Column("Active_Or_Suspended")]
        public Nullable<byte> ActiveOrSuspended { get; set; }

        [Column("DirectoryLinePropertiesGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("DirectoryLinePropertiesGUID")]
        public Nullable<System.Guid> DirectoryLinePropertiesGUID { get; set; }

        /// <summary>
        /// SwitchGUID and PortGUID sit between DirectoryLinePropertiesGUID and ClassOfServiceGUID
        /// in this class. In SchemaDef, these two names appear only once, in the set section near
        /// the top.
        /// </summary>
        [Column("SwitchGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public Nullable<System.Guid> SwitchGUID { get; set; }

        [Column("PortGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("PortGUID")]
        public Nullable<System.Guid> PortGUID { get; set; }

        /// <summary>
        /// Class of service and class of restriction each come as a general, a Data and a Voice
        /// Guid. That gives six independent nullable columns with no rule tying them together here.
        /// </summary>
        [Column("ClassOfServiceGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID")]
        public Nullable<System.Guid> ClassOfServiceGUID { get; set; }

        [Column("ClassOfServiceDataGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("ClassOfServiceDataGUID")]
        public Nullable<System.Guid> ClassOfServiceDataGUID { get; set; }

        [Column("ClassOfServiceVoiceGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("ClassOfServiceVoiceGUID")]
        public Nullable<System.Guid> ClassOfServiceVoiceGUID { get; set; }

        [Column("ClassOfRestrictionGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID")]
        public Nullable<System.Guid> ClassOfRestrictionGUID { get; set; }

        [Column("ClassOfRestrictionDataGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionDataGUID")]
        public Nullable<System.Guid> ClassOfRestrictionDataGUID { get; set; }

        [Column("ClassOfRestrictionVoiceGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionVoiceGUID")]
        public Nullable<System.Guid> ClassOfRestrictionVoiceGUID { get; set; }

        /// <summary>
        /// The two speed-dial group links are separate nullable columns, numbered 1 and 2. Either
        /// can be set without the other.
        /// </summary>
        [Column("SwitchSpeedDialGroup1GUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup1GUID")]
        public Nullable<System.Guid> SwitchSpeedDialGroup1GUID { get; set; }

        [Column("SwitchSpeedDialGroup2GUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup2GUID")]
        public Nullable<System.Guid> SwitchSpeedDialGroup2GUID { get; set; }

        [Column("Customer_Group")]
        [global::Unique.Utilities.DTO.Reflection.Column("Customer_Group")]
        public string CustomerGroup { get; set; }

        [Column("Customer_SubGroup")]
        [global::Unique.Utilities.DTO.Reflection.Column("Customer_SubGroup")]
        public string CustomerSubGroup { get; set; }

        /// <summary>
        /// CXGRP and the other all-capital names (ILNATT, LHK, FDN, DES, LNRS, LPK, RCO, AST, IAPG)
        /// are used exactly as the database spells them. The property name equals the column name.
        /// </summary>
        [Column("CXGRP")]
        [global::Unique.Utilities.DTO.Reflection.Column("CXGRP")]
        public string CXGRP { get; set; }

        /// <summary>
        /// RAX is the only int-typed column in the class. It is nullable, so missing values arrive
        /// as null rather than 0.
        /// </summary>
        [Column("RAX")]
        [global::Unique.Utilities.DTO.Reflection.Column("RAX")]
        public Nullable<int> RAX { get; set; }

        [Column("Ring_Type")]
        [global::Unique.Utilities.DTO.Reflection.Column("Ring_Type")]
        public string RingType { get; set; }

        [Column("Password")]
        [global::Unique.Utilities.DTO.Reflection.Column("Password")]
        public string Password { get; set; }

        [Column("Profile")]
        [global::Unique.Utilities.DTO.Reflection.Column("Profile")]
        public string Profile { get; set; }

        [Column("FeaturePackageGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("FeaturePackageGUID")]
        public Nullable<System.Guid> FeaturePackageGUID { get; set; }

        [Column("ILNATT")]
        [global::Unique.Utilities.DTO.Reflection.Column("ILNATT")]
        public string ILNATT { get; set; }

        [Column("Zone")]
        [global::Unique.Utilities.DTO.Reflection.Column("Zone")]
        public string Zone { get; set; }

        [Column("Key_Dial_Tone_Feature")]
        [global::Unique.Utilities.DTO.Reflection.Column("Key_Dial_Tone_Feature")]
        public string KeyDialToneFeature { get; set; }

        /// <summary>
        /// COSNameGUID and CORNameGUID are columns of their own, distinct from ClassOfServiceGUID
        /// and ClassOfRestrictionGUID above. Each pair is mapped independently.
        /// </summary>
        [Column("COSNameGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("COSNameGUID")]
        public Nullable<System.Guid> COSNameGUID { get; set; }

        [Column("CORNameGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("CORNameGUID")]
        public Nullable<System.Guid> CORNameGUID { get; set; }

        [Column("Hunt")]
        [global::Unique.Utilities.DTO.Reflection.Column("Hunt")]
        public string Hunt { get; set; }

        /// <summary>
        /// The eleven SIP columns, from SIP_Client_Type to SIP_Group_Type, are plain strings with
        /// no format checks. SIP_URI, for example, is not parsed or checked as a URI here.
        /// </summary>
        [Column("SIP_Client_Type")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_Client_Type")]
        public string SIPClientType { get; set; }

        [Column("SIP_EP_Name")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_EP_Name")]
        public string SIPEPName { get; set; }

        [Column("SIP_VMG_Name")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_VMG_Name")]
        public string SIPVMGName { get; set; }

        [Column("SIP_DN")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_DN")]
        public string SIPDN { get; set; }

        [Column("SIP_Time_Zone")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_Time_Zone")]
        public string SIPTimeZone { get; set; }

        [Column("SIP_Location")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_Location")]
        public string SIPLocation { get; set; }

        [Column("SIP_Package")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_Package")]
        public string SIPPackage { get; set; }

        [Column("SIP_URI")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_URI")]
        public string SIPURI { get; set; }

        [Column("SIP_Sub_Domain")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_Sub_Domain")]
        public string SIPSubDomain { get; set; }

        [Column("SIP_Group_DN")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_Group_DN")]
        public string SIPGroupDN { get; set; }

        [Column("SIP_Group_Type")]
        [global::Unique.Utilities.DTO.Reflection.Column("SIP_Group_Type")]
        public string SIPGroupType { get; set; }

        [Column("CICM_User")]
        [global::Unique.Utilities.DTO.Reflection.Column("CICM_User")]
        public string CICMUser { get; set; }

        [Column("Enterprise")]
        [global::Unique.Utilities.DTO.Reflection.Column("Enterprise")]
        public string Enterprise { get; set; }

        /// <summary>
        /// LineClassCodeGUID and DataLineClassCodeGUID are independent nullable links. Either one
        /// can be null while the other is set.
        /// </summary>
        [Column("LineClassCodeGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("LineClassCodeGUID")]
        public Nullable<System.Guid> LineClassCodeGUID { get; set; }

        [Column("DataLineClassCodeGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("DataLineClassCodeGUID")]
        public Nullable<System.Guid> DataLineClassCodeGUID { get; set; }

        [Column("Switch_Hunt_Group")]
        [global::Unique.Utilities.DTO.Reflection.Column("Switch_Hunt_Group")]
        public string SwitchHuntGroup { get; set; }

        [Column("LHK")]
        [global::Unique.Utilities.DTO.Reflection.Column("LHK")]
        public string LHK { get; set; }

        [Column("FDN")]
        [global::Unique.Utilities.DTO.Reflection.Column("FDN")]
        public string FDN { get; set; }

        [Column("DES")]
        [global::Unique.Utilities.DTO.Reflection.Column("DES")]
        public string DES { get; set; }

        [Column("LNRS")]
        [global::Unique.Utilities.DTO.Reflection.Column("LNRS")]
        public string LNRS { get; set; }

        [Column("LPK")]
        [global::Unique.Utilities.DTO.Reflection.Column("LPK")]
        public string LPK { get; set; }

        /// <summary>
        /// RCO and IAPG are nullable bytes, while their neighbours in this group are strings.
        /// Mixing them into string concatenation needs a null check first.
        /// </summary>
        [Column("RCO")]
        [global::Unique.Utilities.DTO.Reflection.Column("RCO")]
        public Nullable<byte> RCO { get; set; }

        [Column("AST")]
        [global::Unique.Utilities.DTO.Reflection.Column("AST")]
        public string AST { get; set; }

        [Column("IAPG")]
        [global::Unique.Utilities.DTO.Reflection.Column("IAPG")]
        public Nullable<byte> IAPG { get; set; }

        [Column("VoiceMail")]
        [global::Unique.Utilities.DTO.Reflection.Column("VoiceMail")]
        public string VoiceMail { get; set; }

        /// <summary>
        /// Call pickup and intercom each come as a member Guid plus a group Guid. Both are nullable
        /// and both are stored as read, with no check that the member belongs to the group.
        /// </summary>
        [Column("CallPickUpGroupMemberGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupMemberGUID")]
        public Nullable<System.Guid> CallPickUpGroupMemberGUID { get; set; }

        [Column("CallPickUpGroupGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupGUID")]
        public Nullable<System.Guid> CallPickUpGroupGUID { get; set; }

        [Column("CPU_Options")]
        [global::Unique.Utilities.DTO.Reflection.Column("CPU_Options")]
        public string CPUOptions { get; set; }

        [Column("IntercomGroupMemberGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("IntercomGroupMemberGUID")]
        public Nullable<System.Guid> IntercomGroupMemberGUID { get; set; }

        [Column("IntercomGroupGUID")]
        [global::Unique.Utilities.DTO.Reflection.Column("IntercomGroupGUID")]
        public Nullable<System.Guid> IntercomGroupGUID { get; set; }

        [Column("Intercom_Address")]
        [global::Unique.Utilities.DTO.Reflection.Column("Intercom_Address")]
        public string IntercomAddress { get; set; }

        /// <summary>
        /// Returns a shallow field-by-field copy, so a caller can change the copy without touching
        /// the original. Guid, byte, int and DateTime values are duplicated. The string fields
        /// share references with the original, which is harmless because strings are immutable, so
        /// every property of the copy can be reassigned independently.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone creates a DTOBasic without running any constructor. The cast cannot
            // fail, because the result has the runtime type of this, which is DTOBasic or a
            // subclass of it.
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    /// <summary>
    /// An empty subclass that fixes CommonQuery's type argument to DTOBasic. All of its behaviour
    /// is inherited, and the name gives callers a concrete type to refer to instead of the generic
    /// form.
    /// </summary>
    public class Query : global::Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
namespace Unique.DTO.View.ConfiguredSetButtonDetails
{
    using System;

    /// <summary>
    /// Holds only string constants naming ConfiguredSetButtonDetails and its columns, for code that
    /// builds queries or reads columns by name. It has no instance state.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// C# const values are copied into the code that uses them at compile time. Changing a
        /// string here therefore takes effect in another assembly only after that assembly is
        /// rebuilt.
        /// </summary>
        public const string TableOrViewName = "ConfiguredSetButtonDetails";
        /// <summary>
        /// Each constant name is Fd plus the column name with its underscores removed. For example,
        /// Set_Device_Identifier becomes FdSetDeviceIdentifier.
        /// </summary>
        public const string FdSetMainGUID = "SetMainGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
        /// <summary>
        /// SwitchGUID and PortGUID are declared once, in this set-level section, and are not
        /// repeated among the button columns below, unlike in DTOBasic.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdTCOGuid = "TCOGuid";
        public const string FdSetTemplateGUID = "SetTemplateGUID";
        public const string FdSetTypeGUID = "SetTypeGUID";
        public const string FdPortGUID = "PortGUID";
        public const string FdPortDescription = "PortDescription";
        public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID";
        /// <summary>
        /// Trouble_Restoration_Priority is a different column from Trouble_Priority further down.
        /// The two constants name separate fields.
        /// </summary>
        public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
        public const string FdIPAddress = "IP_Address";
        public const string FdMACAddress = "MAC_Address";
        /// <summary>
        /// The set-level misc columns run from 1 to 20, while the directory misc columns below stop
        /// at 10. Loops built from these names must use each list's own bound.
        /// </summary>
        public const string FdSetMisc1 = "Set_Misc_1";
        public const string FdSetMisc2 = "Set_Misc_2";
        public const string FdSetMisc3 = "Set_Misc_3";
        public const string FdSetMisc4 = "Set_Misc_4";
        public const string FdSetMisc5 = "Set_Misc_5";
        public const string FdSetMisc6 = "Set_Misc_6";
        public const string FdSetMisc7 = "Set_Misc_7";
        public const string FdSetMisc8 = "Set_Misc_8";
        public const string FdSetMisc9 = "Set_Misc_9";
        public const string FdSetMisc10 = "Set_Misc_10";
        public const string FdSetMisc11 = "Set_Misc_11";
        public const string FdSetMisc12 = "Set_Misc_12";
        public const string FdSetMisc13 = "Set_Misc_13";
        public const string FdSetMisc14 = "Set_Misc_14";
        public const string FdSetMisc15 = "Set_Misc_15";
        public const string FdSetMisc16 = "Set_Misc_16";
        public const string FdSetMisc17 = "Set_Misc_17";
        public const string FdSetMisc18 = "Set_Misc_18";
        public const string FdSetMisc19 = "Set_Misc_19";
        public const string FdSetMisc20 = "Set_Misc_20";
        /// <summary>
        /// The set-level section ends with names such as Set_Name_In_Switch, Primary_Number_Button,
        /// the two coverage paths and EmergencyResponseLocationGUID. None of these has a property
        /// in DTOBasic.
        /// </summary>
        public const string FdSetNameInSwitch = "Set_Name_In_Switch";
        public const string FdHybridDigital = "Hybrid_Digital";
        public const string FdPrimaryNumberButton = "Primary_Number_Button";
        public const string FdCoveragePath1 = "Coverage_Path_1";
        public const string FdCoveragePath2 = "Coverage_Path_2";
        public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
        /// <summary>
        /// From here through Intercom_Address, the constants repeat DTOBasic's column names in the
        /// same order, apart from the SwitchGUID and PortGUID already declared above. Keep this
        /// block in step with DTOBasic's attributes.
        /// </summary>
        public const string FdSetButtonGUID = "SetButtonGUID";
        public const string FdSetGUID = "SetGUID";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdButtonChannel = "Button_Channel";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
        public const string FdDirLinePropsGUID = "DirLinePropsGUID";
        /// <summary>
        /// Same string as the Trouble_Priority column attribute in DTOBasic. Lookups by this
        /// constant and by that attribute resolve to the same column.
        /// </summary>
        public const string FdTroublePriority = "Trouble_Priority";
        public const string FdYearlyAuditDate = "Yearly_Audit_Date";
        public const string FdInstallDate = "Install_Date";
        public const string FdPersonnel = "Personnel";
        public const string FdJobDescription = "Job_Description";
        public const string FdOfficeSymbol = "Office_Symbol";
        public const string FdContactPhoneNumber = "Contact_Phone_Number";
        public const string FdKeyWord = "Key_Word";
        public const string FdPublicDisplayName = "Public_Display_Name";
        public const string FdPrivateDisplayName = "Private_Display_Name";
        public const string FdLongDisplayName = "Long_Display_Name";
        public const string FdPublishing = "Publishing";
        public const string FdAltNumber = "Alt_Number";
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
        public const string FdCallAppearanceNumber = "Call_Appearance_Number";
        public const string FdActiveOrSuspended = "Active_Or_Suspended";
        /// <summary>
        /// Here DirectoryLinePropertiesGUID is followed directly by ClassOfServiceGUID, because the
        /// switch and port names were moved to the set section.
        /// </summary>
        public const string FdDirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
        public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
        public const string FdClassOfServiceDataGUID = "ClassOfServiceDataGUID";
        public const string FdClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
        public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
        public const string FdClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
        public const string FdClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
        public const string FdSwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
        public const string FdSwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
        public const string FdCustomerGroup = "Customer_Group";
        public const string FdCustomerSubGroup = "Customer_SubGroup";
        public const string FdCXGRP = "CXGRP";
        public const string FdRAX = "RAX";
        public const string FdRingType = "Ring_Type";
        /// <summary>
        /// Matches the Password column of DTOBasic exactly. The constant holds only the column
        /// name, not any value.
        /// </summary>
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
        public const string FdCallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
        public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
        public const string FdCPUOptions = "CPU_Options";
        public const string FdIntercomGroupMemberGUID = "IntercomGroupMemberGUID";
        public const string FdIntercomGroupGUID = "IntercomGroupGUID";
        public const string FdIntercomAddress = "Intercom_Address";
        /// <summary>
        /// The constants from AcdGroupGUID to Channel name details columns that DTOBasic does not
        /// map, such as the building, floor, room and jack names and the three connectivity misc
        /// columns.
        /// </summary>
        public const string FdAcdGroupGUID = "AcdGroupGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
        public const string FdBFTN = "BFTN";
        public const string FdPrimaryExtension = "PrimaryExtension";
        public const string FdOptions = "Options";
        public const string FdLCC = "LCC";
        public const string FdExpansionModule = "Expansion_Module";
        /// <summary>
        /// Expansion_Module and Expansion_Module_Count are two separate columns. This class says
        /// nothing about their types or how they relate.
        /// </summary>
        public const string FdExpansionModuleCount = "Expansion_Module_Count";
        /// <summary>
        /// Channel is a separate column from Button_Channel above, so the two constants must not be
        /// swapped.
        /// </summary>
        public const string FdChannel = "Channel";
    }
}
