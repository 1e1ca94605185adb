/*
 * Maps one row of the database object named ConfiguredSetButtonDetails, kept under the View
 * namespace, to a flat object with one auto-property per column: set, button, directory line,
 * class of service, SIP, group and location columns. Every property carries NPoco's Column
 * attribute and the project's DtoColumn attribute with the same column name. With TableName and
 * ExplicitColumns on the class, NPoco maps only properties that have a Column attribute, so a new
 * property without one is ignored by NPoco. The class holds no logic or validation; values stay
 * exactly as assigned, and Copy is its one method.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Meta;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using DtoColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;

namespace Unique.DTO.View.ConfiguredSetButtonDetails
{
    /// <summary>
    /// Object Name:  ConfiguredSetButtonDetails
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("ConfiguredSetButtonDetails")]
    [TableName("ConfiguredSetButtonDetails")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// SetMainGUID is a non-nullable Guid, as are SiteGUID, SetButtonGUID and SetGUID. An
        /// instance cannot express a missing value for these four, and a newly constructed object
        /// holds default(Guid) in them until a row or caller assigns one.
        /// </summary>
        [Column("SetMainGUID")]
        [DtoColumn("SetMainGUID")]
        public Guid SetMainGUID { get; set; }

        [Column("SiteGUID")]
        [DtoColumn("SiteGUID")]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// The property name differs from the column name here and in many later members. NPoco
        /// matches on the string inside Column, not on the property name, so renaming the property
        /// leaves mapping intact, but the attribute strings must keep matching the source column
        /// exactly.
        /// </summary>
        [Column("Set_Device_Identifier")]
        [DtoColumn("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }

        /// <summary>
        /// This is the first of many Guid? columns, where null stands for no value. Reading .Value
        /// on a null one throws InvalidOperationException, so callers should test HasValue or use
        /// GetValueOrDefault first.
        /// </summary>
        [Column("SwitchGUID")]
        [DtoColumn("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        [Column("OrganizationGUID")]
        [DtoColumn("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Column("SubscriberGUID")]
        [DtoColumn("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        [Column("TCOGuid")]
        [DtoColumn("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        [Column("SetTemplateGUID")]
        [DtoColumn("SetTemplateGUID")]
        public Guid? SetTemplateGUID { get; set; }

        [Column("SetTypeGUID")]
        [DtoColumn("SetTypeGUID")]
        public Guid? SetTypeGUID { get; set; }

        [Column("PortGUID")]
        [DtoColumn("PortGUID")]
        public Guid? PortGUID { get; set; }

        [Column("PortDescription")]
        [DtoColumn("PortDescription")]
        public string PortDescription { get; set; }

        [Column("FeatureKeyMapGUID")]
        [DtoColumn("FeatureKeyMapGUID")]
        public Guid? FeatureKeyMapGUID { get; set; }

        [Column("Trouble_Restoration_Priority")]
        [DtoColumn("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }

        [Column("IP_Address")]
        [DtoColumn("IP_Address")]
        public string IPAddress { get; set; }

        [Column("MAC_Address")]
        [DtoColumn("MAC_Address")]
        public string MACAddress { get; set; }

        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are twenty independent string columns whose property
        /// suffix matches the column suffix. Adding another one needs a new property carrying both
        /// attributes and a matching column; nothing here enumerates them.
        /// </summary>
        [Column("Set_Misc_1")]
        [DtoColumn("Set_Misc_1")]
        public string SetMisc1 { get; set; }

        [Column("Set_Misc_2")]
        [DtoColumn("Set_Misc_2")]
        public string SetMisc2 { get; set; }

        [Column("Set_Misc_3")]
        [DtoColumn("Set_Misc_3")]
        public string SetMisc3 { get; set; }

        [Column("Set_Misc_4")]
        [DtoColumn("Set_Misc_4")]
        public string SetMisc4 { get; set; }

        [Column("Set_Misc_5")]
        [DtoColumn("Set_Misc_5")]
        public string SetMisc5 { get; set; }

        [Column("Set_Misc_6")]
        [DtoColumn("Set_Misc_6")]
        public string SetMisc6 { get; set; }

        [Column("Set_Misc_7")]
        [DtoColumn("Set_Misc_7")]
        public string SetMisc7 { get; set; }

        [Column("Set_Misc_8")]
        [DtoColumn("Set_Misc_8")]
        public string SetMisc8 { get; set; }

        [Column("Set_Misc_9")]
        [DtoColumn("Set_Misc_9")]
        public string SetMisc9 { get; set; }

        [Column("Set_Misc_10")]
        [DtoColumn("Set_Misc_10")]
        public string SetMisc10 { get; set; }

        [Column("Set_Misc_11")]
        [DtoColumn("Set_Misc_11")]
        public string SetMisc11 { get; set; }

        [Column("Set_Misc_12")]
        [DtoColumn("Set_Misc_12")]
        public string SetMisc12 { get; set; }

        [Column("Set_Misc_13")]
        [DtoColumn("Set_Misc_13")]
        public string SetMisc13 { get; set; }

        [Column("Set_Misc_14")]
        [DtoColumn("Set_Misc_14")]
        public string SetMisc14 { get; set; }

        [Column("Set_Misc_15")]
        [DtoColumn("Set_Misc_15")]
        public string SetMisc15 { get; set; }

        [Column("Set_Misc_16")]
        [DtoColumn("Set_Misc_16")]
        public string SetMisc16 { get; set; }

        [Column("Set_Misc_17")]
        [DtoColumn("Set_Misc_17")]
        public string SetMisc17 { get; set; }

        [Column("Set_Misc_18")]
        [DtoColumn("Set_Misc_18")]
        public string SetMisc18 { get; set; }

        [Column("Set_Misc_19")]
        [DtoColumn("Set_Misc_19")]
        public string SetMisc19 { get; set; }

        [Column("Set_Misc_20")]
        [DtoColumn("Set_Misc_20")]
        public string SetMisc20 { get; set; }

        [Column("Set_Name_In_Switch")]
        [DtoColumn("Set_Name_In_Switch")]
        public string SetNameInSwitch { get; set; }

        /// <summary>
        /// Being bool?, HybridDigital has three states: true, false and null. A check such as `if
        /// (dto.HybridDigital == true)` treats null the same as false, while `!= false` treats null
        /// as true.
        /// </summary>
        [Column("Hybrid_Digital")]
        [DtoColumn("Hybrid_Digital")]
        public bool? HybridDigital { get; set; }

        /// <summary>
        /// PrimaryNumberButton is int? while ButtonNumber is byte. Comparing them promotes the byte
        /// to int, and the lifted == yields false whenever this one is null. For example, with
        /// PrimaryNumberButton null and ButtonNumber 3, the equality check returns false rather
        /// than throwing.
        /// </summary>
        [Column("Primary_Number_Button")]
        [DtoColumn("Primary_Number_Button")]
        public int? PrimaryNumberButton { get; set; }

        [Column("Coverage_Path_1")]
        [DtoColumn("Coverage_Path_1")]
        public string CoveragePath1 { get; set; }

        [Column("Coverage_Path_2")]
        [DtoColumn("Coverage_Path_2")]
        public string CoveragePath2 { get; set; }

        [Column("EmergencyResponseLocationGUID")]
        [DtoColumn("EmergencyResponseLocationGUID")]
        public Guid? EmergencyResponseLocationGUID { get; set; }

        /// <summary>
        /// The button columns start here. SetButtonGUID and SetGUID are separate columns from
        /// SetMainGUID earlier, and this class does not relate them or check that they agree.
        /// </summary>
        [Column("SetButtonGUID")]
        [DtoColumn("SetButtonGUID")]
        public Guid SetButtonGUID { get; set; }

        [Column("SetGUID")]
        [DtoColumn("SetGUID")]
        public Guid SetGUID { get; set; }

        /// <summary>
        /// Button_Number, Button_Type and Button_Channel are non-nullable bytes, so each is limited
        /// to 0–255. They read 0 on a new instance, so a 0 cannot be told apart from a value that
        /// was never assigned.
        /// </summary>
        [Column("Button_Number")]
        [DtoColumn("Button_Number")]
        public byte ButtonNumber { get; set; }

        [Column("Button_Type")]
        [DtoColumn("Button_Type")]
        public byte ButtonType { get; set; }

        [Column("Button_Channel")]
        [DtoColumn("Button_Channel")]
        public byte ButtonChannel { get; set; }

        [Column("DirectoryLineGUID")]
        [DtoColumn("DirectoryLineGUID")]
        public Guid? DirectoryLineGUID { get; set; }

        [Column("NumberPlanListingGUID")]
        [DtoColumn("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID { get; set; }

        [Column("PrimaryDirectoryLineListingGUID")]
        [DtoColumn("PrimaryDirectoryLineListingGUID")]
        public Guid? PrimaryDirectoryLineListingGUID { get; set; }

        /// <summary>
        /// DirLinePropsGUID and DirectoryLinePropertiesGUID further down are two distinct columns
        /// mapped to two separate properties. Setting one does not change the other.
        /// </summary>
        [Column("DirLinePropsGUID")]
        [DtoColumn("DirLinePropsGUID")]
        public Guid? DirLinePropsGUID { get; set; }

        [Column("Trouble_Priority")]
        [DtoColumn("Trouble_Priority")]
        public string TroublePriority { get; set; }

        /// <summary>
        /// Both dates are DateTime?, where null means no date. The class applies no time-zone or
        /// date-only handling, so values keep whatever was assigned.
        /// </summary>
        [Column("Yearly_Audit_Date")]
        [DtoColumn("Yearly_Audit_Date")]
        public DateTime? YearlyAuditDate { get; set; }

        [Column("Install_Date")]
        [DtoColumn("Install_Date")]
        public DateTime? InstallDate { get; set; }

        [Column("Personnel")]
        [DtoColumn("Personnel")]
        public string Personnel { get; set; }

        [Column("Job_Description")]
        [DtoColumn("Job_Description")]
        public string JobDescription { get; set; }

        [Column("Office_Symbol")]
        [DtoColumn("Office_Symbol")]
        public string OfficeSymbol { get; set; }

        [Column("Contact_Phone_Number")]
        [DtoColumn("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        [Column("Key_Word")]
        [DtoColumn("Key_Word")]
        public string KeyWord { get; set; }

        [Column("Public_Display_Name")]
        [DtoColumn("Public_Display_Name")]
        public string PublicDisplayName { get; set; }

        [Column("Private_Display_Name")]
        [DtoColumn("Private_Display_Name")]
        public string PrivateDisplayName { get; set; }

        [Column("Long_Display_Name")]
        [DtoColumn("Long_Display_Name")]
        public string LongDisplayName { get; set; }

        /// <summary>
        /// Publishing is kept as a raw byte? code with no enum or range check here. Any 0–255 value
        /// or null can be stored.
        /// </summary>
        [Column("Publishing")]
        [DtoColumn("Publishing")]
        public byte? Publishing { get; set; }

        [Column("Alt_Number")]
        [DtoColumn("Alt_Number")]
        public string AltNumber { get; set; }

        [Column("Directory_Misc_1")]
        [DtoColumn("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }

        [Column("Directory_Misc_2")]
        [DtoColumn("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }

        [Column("Directory_Misc_3")]
        [DtoColumn("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }

        [Column("Directory_Misc_4")]
        [DtoColumn("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }

        [Column("Directory_Misc_5")]
        [DtoColumn("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }

        [Column("Directory_Misc_6")]
        [DtoColumn("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }

        [Column("Directory_Misc_7")]
        [DtoColumn("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }

        [Column("Directory_Misc_8")]
        [DtoColumn("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }

        [Column("Directory_Misc_9")]
        [DtoColumn("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }

        [Column("Directory_Misc_10")]
        [DtoColumn("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }

        /// <summary>
        /// CallAppearanceNumber and ActiveOrSuspended are byte? codes rather than bool.
        /// ActiveOrSuspended can therefore hold any of 256 values or null, and this class defines
        /// none of their meanings.
        /// </summary>
        [Column("Call_Appearance_Number")]
        [DtoColumn("Call_Appearance_Number")]
        public byte? CallAppearanceNumber { get; set; }

        [Column("Active_Or_Suspended")]
        [DtoColumn("Active_Or_Suspended")]
        public byte? ActiveOrSuspended { get; set; }

        [Column("DirectoryLinePropertiesGUID")]
        [DtoColumn("DirectoryLinePropertiesGUID")]
        public Guid? DirectoryLinePropertiesGUID { get; set; }

        /// <summary>
        /// The three ClassOfService GUIDs and the three ClassOfRestriction GUIDs that follow are
        /// six independent nullable columns. Any subset of them may be null at once.
        /// </summary>
        [Column("ClassOfServiceGUID")]
        [DtoColumn("ClassOfServiceGUID")]
        public Guid? ClassOfServiceGUID { get; set; }

        [Column("ClassOfServiceDataGUID")]
        [DtoColumn("ClassOfServiceDataGUID")]
        public Guid? ClassOfServiceDataGUID { get; set; }

        [Column("ClassOfServiceVoiceGUID")]
        [DtoColumn("ClassOfServiceVoiceGUID")]
        public Guid? ClassOfServiceVoiceGUID { get; set; }

        [Column("ClassOfRestrictionGUID")]
        [DtoColumn("ClassOfRestrictionGUID")]
        public Guid? ClassOfRestrictionGUID { get; set; }

        [Column("ClassOfRestrictionDataGUID")]
        [DtoColumn("ClassOfRestrictionDataGUID")]
        public Guid? ClassOfRestrictionDataGUID { get; set; }

        [Column("ClassOfRestrictionVoiceGUID")]
        [DtoColumn("ClassOfRestrictionVoiceGUID")]
        public Guid? ClassOfRestrictionVoiceGUID { get; set; }

        /// <summary>
        /// The two speed-dial group GUIDs are separate nullable columns. Nothing here requires
        /// group 1 to be set before group 2.
        /// </summary>
        [Column("SwitchSpeedDialGroup1GUID")]
        [DtoColumn("SwitchSpeedDialGroup1GUID")]
        public Guid? SwitchSpeedDialGroup1GUID { get; set; }

        [Column("SwitchSpeedDialGroup2GUID")]
        [DtoColumn("SwitchSpeedDialGroup2GUID")]
        public Guid? SwitchSpeedDialGroup2GUID { get; set; }

        [Column("Customer_Group")]
        [DtoColumn("Customer_Group")]
        public string CustomerGroup { get; set; }

        [Column("Customer_SubGroup")]
        [DtoColumn("Customer_SubGroup")]
        public string CustomerSubGroup { get; set; }

        /// <summary>
        /// For CXGRP and RAX the property name equals the column name. RAX is int? rather than
        /// string, unlike most of the short-named columns around it.
        /// </summary>
        [Column("CXGRP")]
        [DtoColumn("CXGRP")]
        public string CXGRP { get; set; }

        [Column("RAX")]
        [DtoColumn("RAX")]
        public int? RAX { get; set; }

        [Column("Ring_Type")]
        [DtoColumn("Ring_Type")]
        public string RingType { get; set; }

        /// <summary>
        /// Password is mapped like every other string column. Nothing in this class transforms it,
        /// so it holds whatever value is assigned or read.
        /// </summary>
        [Column("Password")]
        [DtoColumn("Password")]
        public string Password { get; set; }

        [Column("Profile")]
        [DtoColumn("Profile")]
        public string Profile { get; set; }

        [Column("FeaturePackageGUID")]
        [DtoColumn("FeaturePackageGUID")]
        public Guid? FeaturePackageGUID { get; set; }

        [Column("ILNATT")]
        [DtoColumn("ILNATT")]
        public string ILNATT { get; set; }

        [Column("Zone")]
        [DtoColumn("Zone")]
        public string Zone { get; set; }

        [Column("Key_Dial_Tone_Feature")]
        [DtoColumn("Key_Dial_Tone_Feature")]
        public string KeyDialToneFeature { get; set; }

        /// <summary>
        /// COSNameGUID and CORNameGUID are columns of their own, distinct from ClassOfServiceGUID
        /// and ClassOfRestrictionGUID above.
        /// </summary>
        [Column("COSNameGUID")]
        [DtoColumn("COSNameGUID")]
        public Guid? COSNameGUID { get; set; }

        [Column("CORNameGUID")]
        [DtoColumn("CORNameGUID")]
        public Guid? CORNameGUID { get; set; }

        [Column("Hunt")]
        [DtoColumn("Hunt")]
        public string Hunt { get; set; }

        /// <summary>
        /// The SIP_ columns from SIP_Client_Type through SIP_Group_Type are all plain strings. None
        /// of them is parsed or validated here, including SIP_URI.
        /// </summary>
        [Column("SIP_Client_Type")]
        [DtoColumn("SIP_Client_Type")]
        public string SIPClientType { get; set; }

        [Column("SIP_EP_Name")]
        [DtoColumn("SIP_EP_Name")]
        public string SIPEPName { get; set; }

        [Column("SIP_VMG_Name")]
        [DtoColumn("SIP_VMG_Name")]
        public string SIPVMGName { get; set; }

        [Column("SIP_DN")]
        [DtoColumn("SIP_DN")]
        public string SIPDN { get; set; }

        [Column("SIP_Time_Zone")]
        [DtoColumn("SIP_Time_Zone")]
        public string SIPTimeZone { get; set; }

        [Column("SIP_Location")]
        [DtoColumn("SIP_Location")]
        public string SIPLocation { get; set; }

        [Column("SIP_Package")]
        [DtoColumn("SIP_Package")]
        public string SIPPackage { get; set; }

        [Column("SIP_URI")]
        [DtoColumn("SIP_URI")]
        public string SIPURI { get; set; }

        [Column("SIP_Sub_Domain")]
        [DtoColumn("SIP_Sub_Domain")]
        public string SIPSubDomain { get; set; }

        [Column("SIP_Group_DN")]
        [DtoColumn("SIP_Group_DN")]
        public string SIPGroupDN { get; set; }

        [Column("SIP_Group_Type")]
        [DtoColumn("SIP_Group_Type")]
        public string SIPGroupType { get; set; }

        /// <summary>
        /// CICM_User and Enterprise are string columns. LineClassCodeGUID and DataLineClassCodeGUID
        /// after them are two separate nullable keys.
        /// </summary>
        [Column("CICM_User")]
        [DtoColumn("CICM_User")]
        public string CICMUser { get; set; }

        [Column("Enterprise")]
        [DtoColumn("Enterprise")]
        public string Enterprise { get; set; }

        [Column("LineClassCodeGUID")]
        [DtoColumn("LineClassCodeGUID")]
        public Guid? LineClassCodeGUID { get; set; }

        [Column("DataLineClassCodeGUID")]
        [DtoColumn("DataLineClassCodeGUID")]
        public Guid? DataLineClassCodeGUID { get; set; }

        [Column("Switch_Hunt_Group")]
        [DtoColumn("Switch_Hunt_Group")]
        public string SwitchHuntGroup { get; set; }

        /// <summary>
        /// LHK, FDN, DES, LNRS, LPK and AST are string columns whose property names equal the
        /// column names.
        /// </summary>
        [Column("LHK")]
        [DtoColumn("LHK")]
        public string LHK { get; set; }

        [Column("FDN")]
        [DtoColumn("FDN")]
        public string FDN { get; set; }

        [Column("DES")]
        [DtoColumn("DES")]
        public string DES { get; set; }

        [Column("LNRS")]
        [DtoColumn("LNRS")]
        public string LNRS { get; set; }

        [Column("LPK")]
        [DtoColumn("LPK")]
        public string LPK { get; set; }

        /// <summary>
        /// RCO and IAPG are byte? among otherwise string short-named columns. Assigning them needs
        /// a byte, so an int value must be cast and must fit within 0–255.
        /// </summary>
        [Column("RCO")]
        [DtoColumn("RCO")]
        public byte? RCO { get; set; }

        [Column("AST")]
        [DtoColumn("AST")]
        public string AST { get; set; }

        [Column("IAPG")]
        [DtoColumn("IAPG")]
        public byte? IAPG { get; set; }

        [Column("VoiceMail")]
        [DtoColumn("VoiceMail")]
        public string VoiceMail { get; set; }

        /// <summary>
        /// The call pickup member GUID and group GUID are independent nullable columns. One can be
        /// non-null while the other is null, and this class does not enforce any pairing.
        /// </summary>
        [Column("CallPickUpGroupMemberGUID")]
        [DtoColumn("CallPickUpGroupMemberGUID")]
        public Guid? CallPickUpGroupMemberGUID { get; set; }

        [Column("CallPickUpGroupGUID")]
        [DtoColumn("CallPickUpGroupGUID")]
        public Guid? CallPickUpGroupGUID { get; set; }

        [Column("CPU_Options")]
        [DtoColumn("CPU_Options")]
        public string CPUOptions { get; set; }

        /// <summary>
        /// The intercom member and group GUIDs follow the same pattern as the call pickup pair,
        /// with Intercom_Address kept as a string beside them.
        /// </summary>
        [Column("IntercomGroupMemberGUID")]
        [DtoColumn("IntercomGroupMemberGUID")]
        public Guid? IntercomGroupMemberGUID { get; set; }

        [Column("IntercomGroupGUID")]
        [DtoColumn("IntercomGroupGUID")]
        public Guid? IntercomGroupGUID { get; set; }

        [Column("Intercom_Address")]
        [DtoColumn("Intercom_Address")]
        public string IntercomAddress { get; set; }

        /// <summary>
        /// AcdGroupGUID and BuildingGUID are nullable keys. Floor, Room and Jack after them are
        /// free-form strings, not numbers.
        /// </summary>
        [Column("AcdGroupGUID")]
        [DtoColumn("AcdGroupGUID")]
        public Guid? AcdGroupGUID { get; set; }

        [Column("BuildingGUID")]
        [DtoColumn("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        [Column("Floor")]
        [DtoColumn("Floor")]
        public string Floor { get; set; }

        [Column("Room")]
        [DtoColumn("Room")]
        public string Room { get; set; }

        [Column("Jack")]
        [DtoColumn("Jack")]
        public string Jack { get; set; }

        /// <summary>
        /// Connectivity_Misc_1 to _3 follow the same numbered-string pattern as the Set and
        /// Directory misc columns, with three members in this group.
        /// </summary>
        [Column("Connectivity_Misc_1")]
        [DtoColumn("Connectivity_Misc_1")]
        public string ConnectivityMisc1 { get; set; }

        [Column("Connectivity_Misc_2")]
        [DtoColumn("Connectivity_Misc_2")]
        public string ConnectivityMisc2 { get; set; }

        [Column("Connectivity_Misc_3")]
        [DtoColumn("Connectivity_Misc_3")]
        public string ConnectivityMisc3 { get; set; }

        [Column("BFTN")]
        [DtoColumn("BFTN")]
        public string BFTN { get; set; }

        [Column("PrimaryExtension")]
        [DtoColumn("PrimaryExtension")]
        public string PrimaryExtension { get; set; }

        [Column("Options")]
        [DtoColumn("Options")]
        public string Options { get; set; }

        [Column("LCC")]
        [DtoColumn("LCC")]
        public string LCC { get; set; }

        /// <summary>
        /// Expansion_Module is typed Guid? and Expansion_Module_Count is int?. The class does not
        /// tie the count to the GUID, so a count can be present while the GUID is null, or the
        /// reverse.
        /// </summary>
        [Column("Expansion_Module")]
        [DtoColumn("Expansion_Module")]
        public Guid? ExpansionModule { get; set; }

        [Column("Expansion_Module_Count")]
        [DtoColumn("Expansion_Module_Count")]
        public int? ExpansionModuleCount { get; set; }

        /// <summary>
        /// Channel is a string column and is separate from ButtonChannel, which is a byte; the two
        /// are mapped independently.
        /// </summary>
        [Column("Channel")]
        [DtoColumn("Channel")]
        public string Channel { get; set; }

		#region "IDTOBase Methods"
        /// <summary>
        /// Copy returns a new DTOBasic with every property value duplicated by MemberwiseClone. All
        /// properties are strings, value types or nullable value types, so the copy shares no
        /// mutable state with the original. For example, setting copy.SetMisc1 = "x" replaces the
        /// reference only in the copy, and the original keeps its old value.
        /// </summary>
        public DTOBasic Copy()
        {
            // The cast always succeeds because MemberwiseClone creates an object of this
            // instance's runtime type, which is DTOBasic or a class derived from it.
            return (DTOBasic)this.MemberwiseClone();
        }

		#endregion
    }
}
