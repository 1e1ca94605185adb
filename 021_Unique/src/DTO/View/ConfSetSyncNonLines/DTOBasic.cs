using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfSetSyncNonLines
{
    /// <summary>
    /// This is the basic DTO class, which has all fields with all attributes and database bindings
    /// </summary>
    [Serializable]
    [TableOrView("ConfSetSyncNonLines")]
    [NPoco.TableName("ConfSetSyncNonLines")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>The GUID of the set</summary>
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Identifies the sync run this row belongs to. Unlike the reference GUIDs below, it is a
        /// plain Guid rather than Guid? and has no _CAIRS partner, so it is bookkeeping for the
        /// sync rather than a compared value.
        /// </summary>
        [Column("SyncProjectGUID")]
        [NPoco.Column("SyncProjectGUID")]
        public Guid SyncProjectGUID { get; set; }

        /// <summary>
        /// Processing state of this row, stored as a byte, so only 0 to 255 fit. The class gives
        /// the codes no names. It has no _CAIRS partner because it belongs to the sync itself, not
        /// to the inventory.
        /// </summary>
        [Column("Processing_State")]
        [NPoco.Column("Processing_State")]
        public byte ProcessingState { get; set; }

        /// <summary>
        /// A second byte state, kept in its own column apart from Processing_State. It is
        /// non-nullable like that one, so a new instance starts at 0.
        /// </summary>
        [Column("Record_State")]
        [NPoco.Column("Record_State")]
        public byte RecordState { get; set; }

        /// <summary>
        /// Free-text status with no _CAIRS partner. The two byte states above show why every
        /// property names its column explicitly: Processing_State maps to ProcessingState, so the
        /// column name cannot be derived from the property name.
        /// </summary>
        [Column("Status")]
        [NPoco.Column("Status")]
        public string Status { get; set; }

        /// <summary>Main set GUID in inventory model</summary>
        [Column("SetMainGUID")]
        [NPoco.Column("SetMainGUID")]
        public Guid? SetMainGUID { get; set; }

        /// <summary>Main set GUID in inventory model provided by Cairs</summary>
        [Column("SetMainGUID_CAIRS")]
        [NPoco.Column("SetMainGUID_CAIRS")]
        public Guid? SetMainGUIDCAIRS { get; set; }

        /// <summary>Site GUID in inventory model</summary>
        [Column("SiteGUID")]
        [NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        /// <summary>Site GUID in inventory model provided by Cairs</summary>
        [Column("SiteGUID_CAIRS")]
        [NPoco.Column("SiteGUID_CAIRS")]
        public Guid? SiteGUIDCAIRS { get; set; }

        /// <summary>
        /// Name, or Location used to locate set
        /// </summary>
        [Column("Set_Device_Identifier")]
        [NPoco.Column("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }
        /// <summary>
        /// Name, or Location used to locate set provided by CAIRS
        /// </summary>
        [Column("Set_Device_Identifier_CAIRS")]
        [NPoco.Column("Set_Device_Identifier_CAIRS")]
        public string SetDeviceIdentifierCAIRS { get; set; }
         /// <summary>Switch GUID in inventory model</summary>
         [Column("SwitchGUID")]
        [NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        /// <summary>Switch GUID in inventory model provided by Cairs</summary>
        [Column("SwitchGUID_CAIRS")]
        [NPoco.Column("SwitchGUID_CAIRS")]
        public Guid? SwitchGUIDCAIRS { get; set; }

        /// <summary>Organization GUID in inventory model</summary>
        [Column("OrganizationGUID")]
        [NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>Organization GUID in inventory model provided by Cairs</summary>
        [Column("OrganizationGUID_CAIRS")]
        [NPoco.Column("OrganizationGUID_CAIRS")]
        public Guid? OrganizationGUIDCAIRS { get; set; }

        /// <summary>Subscriber GUID in inventory model</summary>
        [Column("SubscriberGUID")]
        [NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>Subscriber GUID in inventory model provided by Cairs</summary>
        [Column("SubscriberGUID_CAIRS")]
        [NPoco.Column("SubscriberGUID_CAIRS")]
        public Guid? SubscriberGUIDCAIRS { get; set; }

        /// <summary>Physical location GUID in inventory model</summary>
        [Column("TCOGuid")]
        [NPoco.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        /// <summary>Physical location GUID in inventory model provided by Cairs</summary>
        [Column("TCOGuid_CAIRS")]
        [NPoco.Column("TCOGuid_CAIRS")]
        public Guid? TCOGuidCAIRS { get; set; }

        /// <summary>Set template GUID in inventory model</summary>
        [Column("SetTemplateGUID")]
        [NPoco.Column("SetTemplateGUID")]
        public Guid? SetTemplateGUID { get; set; }

        /// <summary>Set template GUID in inventory model provided by Cairs</summary>
        [Column("SetTemplateGUID_CAIRS")]
        [NPoco.Column("SetTemplateGUID_CAIRS")]
        public Guid? SetTemplateGUIDCAIRS { get; set; }

        /// <summary>Set type GUID in inventory model</summary>
        [Column("SetTypeGUID")]
        [NPoco.Column("SetTypeGUID")]
        public Guid? SetTypeGUID { get; set; }

        /// <summary>Set type GUID in inventory model provided by Cairs</summary>
        [Column("SetTypeGUID_CAIRS")]
        [NPoco.Column("SetTypeGUID_CAIRS")]
        public Guid? SetTypeGUIDCAIRS { get; set; }

        /// <summary>Port GUID in inventory model</summary>
        [Column("PortGUID")]
        [NPoco.Column("PortGUID")]
        public Guid? PortGUID { get; set; }

        /// <summary>Port GUID in inventory model provided by Cairs</summary>
        [Column("PortGUID_CAIRS")]
        [NPoco.Column("PortGUID_CAIRS")]
        public Guid? PortGUIDCAIRS { get; set; }

        /// <summary>
        /// Port Description
        /// </summary><!-- case 00009244 add SetMiscs -->
        [Column("PortDescription")]
        [NPoco.Column("PortDescription")]
        public string PortDescription { get; set; }
        /// <summary>
        /// Port Description provided by CAIRS
        /// </summary><!-- case 00009244 add SetMiscs -->
        [Column("PortDescription_CAIRS")]
        [NPoco.Column("PortDescription_CAIRS")]
        public string PortDescriptionCAIRS { get; set; }
        /// <summary>Feature key map GUID in inventory model</summary>
        [Column("FeatureKeyMapGUID")]
        [NPoco.Column("FeatureKeyMapGUID")]
        public Guid? FeatureKeyMapGUID { get; set; }

        /// <summary>Feature key map GUID in inventory model provided by Cairs</summary>
        [Column("FeatureKeyMapGUID_CAIRS")]
        [NPoco.Column("FeatureKeyMapGUID_CAIRS")]
        public Guid? FeatureKeyMapGUIDCAIRS { get; set; }

        /// <summary>
        /// Trouble_Restoration_Priority
        /// </summary><!-- case 00009244 add SetMiscs -->
        [Column("Trouble_Restoration_Priority")]
        [NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }
        /// <summary>
        /// Trouble_Restoration_Priority provided by CAIRS
        /// </summary><!-- case 00009244 add SetMiscs -->
        [Column("Trouble_Restoration_Priority_CAIRS")]
        [NPoco.Column("Trouble_Restoration_Priority_CAIRS")]
        public string TroubleRestorationPriorityCAIRS { get; set; }
        /// <summary>
        /// IP_Address (in dotted notation)
        /// </summary>
        [Column("IP_Address")]
        [NPoco.Column("IP_Address")]
        public string IPAddress { get; set; }
        /// <summary>
        /// IP_Address (in dotted notation) provided by CAIRS
        /// </summary>
        [Column("IP_Address_CAIRS")]
        [NPoco.Column("IP_Address_CAIRS")]
        public string IPAddressCAIRS { get; set; }
        /// <summary>
        /// MAC_Address (in hex notation, without separators)
        /// </summary>
        [Column("MAC_Address")]
        [NPoco.Column("MAC_Address")]
        public string MACAddress { get; set; }
        /// <summary>
        /// MAC_Address (in hex notation, without separators) provided by CAIRS
        /// </summary>
        [Column("MAC_Address_CAIRS")]
        [NPoco.Column("MAC_Address_CAIRS")]
        public string MACAddressCAIRS { get; set; }
        /// <summary>
        /// First of twenty generic set slots, Set_Misc_1 to Set_Misc_20, each followed by its
        /// _CAIRS partner. The class gives them no fixed meaning. Under ExplicitColumns, NPoco maps
        /// only properties that carry NPoco.Column, and the Column attribute must name the same
        /// column.
        /// </summary>
        [Column("Set_Misc_1")]
        [NPoco.Column("Set_Misc_1")]
        public string SetMisc1 { get; set; }
        /// <summary>
        /// External value for Set_Misc_1. Both sides are nullable strings, so either can be absent
        /// without the other.
        /// </summary>
        [Column("Set_Misc_1_CAIRS")]
        [NPoco.Column("Set_Misc_1_CAIRS")]
        public string SetMisc1CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_2. Renaming the property does not affect storage, but the column string
        /// in both attributes must change together.
        /// </summary>
        [Column("Set_Misc_2")]
        [NPoco.Column("Set_Misc_2")]
        public string SetMisc2 { get; set; }
        /// <summary>
        /// External value for Set_Misc_2, kept directly after its local twin so each pair reads as
        /// one attribute.
        /// </summary>
        [Column("Set_Misc_2_CAIRS")]
        [NPoco.Column("Set_Misc_2_CAIRS")]
        public string SetMisc2CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_3. The property name drops the underscores, while the column keeps them.
        /// </summary>
        [Column("Set_Misc_3")]
        [NPoco.Column("Set_Misc_3")]
        public string SetMisc3 { get; set; }
        /// <summary>
        /// External value for Set_Misc_3. The _CAIRS suffix in the column becomes a plain CAIRS
        /// suffix on the property.
        /// </summary>
        [Column("Set_Misc_3_CAIRS")]
        [NPoco.Column("Set_Misc_3_CAIRS")]
        public string SetMisc3CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_4, one of the set-level slots, separate from the directory and
        /// connectivity slots further down.
        /// </summary>
        [Column("Set_Misc_4")]
        [NPoco.Column("Set_Misc_4")]
        public string SetMisc4 { get; set; }
        /// <summary>
        /// External value for Set_Misc_4. If NPoco.Column is removed here, NPoco stops reading and
        /// writing it, while the other Column attribute still names it.
        /// </summary>
        [Column("Set_Misc_4_CAIRS")]
        [NPoco.Column("Set_Misc_4_CAIRS")]
        public string SetMisc4CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_5. All twenty set slots are strings, so any typing of their content
        /// happens outside this class.
        /// </summary>
        [Column("Set_Misc_5")]
        [NPoco.Column("Set_Misc_5")]
        public string SetMisc5 { get; set; }
        /// <summary>
        /// External value for Set_Misc_5.
        /// </summary>
        [Column("Set_Misc_5_CAIRS")]
        [NPoco.Column("Set_Misc_5_CAIRS")]
        public string SetMisc5CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_6. The slot number appears in the column name, so slots cannot be
        /// reordered by moving properties.
        /// </summary>
        [Column("Set_Misc_6")]
        [NPoco.Column("Set_Misc_6")]
        public string SetMisc6 { get; set; }
        /// <summary>
        /// External value for Set_Misc_6.
        /// </summary>
        [Column("Set_Misc_6_CAIRS")]
        [NPoco.Column("Set_Misc_6_CAIRS")]
        public string SetMisc6CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_7.
        /// </summary>
        [Column("Set_Misc_7")]
        [NPoco.Column("Set_Misc_7")]
        public string SetMisc7 { get; set; }
        /// <summary>
        /// External value for Set_Misc_7. Its column is the local column name with _CAIRS appended,
        /// the same rule as every other pair.
        /// </summary>
        [Column("Set_Misc_7_CAIRS")]
        [NPoco.Column("Set_Misc_7_CAIRS")]
        public string SetMisc7CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_8.
        /// </summary>
        [Column("Set_Misc_8")]
        [NPoco.Column("Set_Misc_8")]
        public string SetMisc8 { get; set; }
        /// <summary>
        /// External value for Set_Misc_8.
        /// </summary>
        [Column("Set_Misc_8_CAIRS")]
        [NPoco.Column("Set_Misc_8_CAIRS")]
        public string SetMisc8CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_9.
        /// </summary>
        [Column("Set_Misc_9")]
        [NPoco.Column("Set_Misc_9")]
        public string SetMisc9 { get; set; }
        /// <summary>
        /// External value for Set_Misc_9.
        /// </summary>
        [Column("Set_Misc_9_CAIRS")]
        [NPoco.Column("Set_Misc_9_CAIRS")]
        public string SetMisc9CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_10. Numbering is not zero-padded, so Set_Misc_10 sorts before Set_Misc_2
        /// in any text ordering of column names.
        /// </summary>
        [Column("Set_Misc_10")]
        [NPoco.Column("Set_Misc_10")]
        public string SetMisc10 { get; set; }
        /// <summary>
        /// External value for Set_Misc_10.
        /// </summary>
        [Column("Set_Misc_10_CAIRS")]
        [NPoco.Column("Set_Misc_10_CAIRS")]
        public string SetMisc10CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_11.
        /// </summary>
        [Column("Set_Misc_11")]
        [NPoco.Column("Set_Misc_11")]
        public string SetMisc11 { get; set; }
        /// <summary>
        /// External value for Set_Misc_11.
        /// </summary>
        [Column("Set_Misc_11_CAIRS")]
        [NPoco.Column("Set_Misc_11_CAIRS")]
        public string SetMisc11CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_12.
        /// </summary>
        [Column("Set_Misc_12")]
        [NPoco.Column("Set_Misc_12")]
        public string SetMisc12 { get; set; }
        /// <summary>
        /// External value for Set_Misc_12.
        /// </summary>
        [Column("Set_Misc_12_CAIRS")]
        [NPoco.Column("Set_Misc_12_CAIRS")]
        public string SetMisc12CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_13.
        /// </summary>
        [Column("Set_Misc_13")]
        [NPoco.Column("Set_Misc_13")]
        public string SetMisc13 { get; set; }
        /// <summary>
        /// External value for Set_Misc_13.
        /// </summary>
        [Column("Set_Misc_13_CAIRS")]
        [NPoco.Column("Set_Misc_13_CAIRS")]
        public string SetMisc13CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_14.
        /// </summary>
        [Column("Set_Misc_14")]
        [NPoco.Column("Set_Misc_14")]
        public string SetMisc14 { get; set; }
        /// <summary>
        /// External value for Set_Misc_14.
        /// </summary>
        [Column("Set_Misc_14_CAIRS")]
        [NPoco.Column("Set_Misc_14_CAIRS")]
        public string SetMisc14CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_15.
        /// </summary>
        [Column("Set_Misc_15")]
        [NPoco.Column("Set_Misc_15")]
        public string SetMisc15 { get; set; }
        /// <summary>
        /// External value for Set_Misc_15.
        /// </summary>
        [Column("Set_Misc_15_CAIRS")]
        [NPoco.Column("Set_Misc_15_CAIRS")]
        public string SetMisc15CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_16.
        /// </summary>
        [Column("Set_Misc_16")]
        [NPoco.Column("Set_Misc_16")]
        public string SetMisc16 { get; set; }
        /// <summary>
        /// External value for Set_Misc_16.
        /// </summary>
        [Column("Set_Misc_16_CAIRS")]
        [NPoco.Column("Set_Misc_16_CAIRS")]
        public string SetMisc16CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_17.
        /// </summary>
        [Column("Set_Misc_17")]
        [NPoco.Column("Set_Misc_17")]
        public string SetMisc17 { get; set; }
        /// <summary>
        /// External value for Set_Misc_17.
        /// </summary>
        [Column("Set_Misc_17_CAIRS")]
        [NPoco.Column("Set_Misc_17_CAIRS")]
        public string SetMisc17CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_18.
        /// </summary>
        [Column("Set_Misc_18")]
        [NPoco.Column("Set_Misc_18")]
        public string SetMisc18 { get; set; }
        /// <summary>
        /// External value for Set_Misc_18.
        /// </summary>
        [Column("Set_Misc_18_CAIRS")]
        [NPoco.Column("Set_Misc_18_CAIRS")]
        public string SetMisc18CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_19.
        /// </summary>
        [Column("Set_Misc_19")]
        [NPoco.Column("Set_Misc_19")]
        public string SetMisc19 { get; set; }
        /// <summary>
        /// External value for Set_Misc_19.
        /// </summary>
        [Column("Set_Misc_19_CAIRS")]
        [NPoco.Column("Set_Misc_19_CAIRS")]
        public string SetMisc19CAIRS { get; set; }
        /// <summary>
        /// Local Set_Misc_20, the last local set slot.
        /// </summary>
        [Column("Set_Misc_20")]
        [NPoco.Column("Set_Misc_20")]
        public string SetMisc20 { get; set; }
        /// <summary>
        /// Last set slot, external side. A Set_Misc_21 would need both columns in the table and
        /// both attributes on each new property. Without NPoco.Column, NPoco would skip it under
        /// ExplicitColumns.
        /// </summary>
        [Column("Set_Misc_20_CAIRS")]
        [NPoco.Column("Set_Misc_20_CAIRS")]
        public string SetMisc20CAIRS { get; set; }
        /// <summary>
        /// Set_Name_In_Switch
        /// </summary>
        [Column("Set_Name_In_Switch")]
        [NPoco.Column("Set_Name_In_Switch")]
        public string SetNameInSwitch { get; set; }
        /// <summary>
        /// Set_Name_In_Switch provided by CAIRS
        /// </summary>
        [Column("Set_Name_In_Switch_CAIRS")]
        [NPoco.Column("Set_Name_In_Switch_CAIRS")]
        public string SetNameInSwitchCAIRS { get; set; }
        /// <summary>
        /// Hybrid_Digital
        /// </summary>
        [Column("Hybrid_Digital")]
        [NPoco.Column("Hybrid_Digital")]
        public bool? HybridDigital { get; set; }
        /// <summary>
        /// Hybrid_Digital provided by CAIRS
        /// </summary>
        [Column("Hybrid_Digital_CAIRS")]
        [NPoco.Column("Hybrid_Digital_CAIRS")]
        public bool? HybridDigitalCAIRS { get; set; }
        /// <summary>
        /// Primary_Number_Button
        /// </summary>
        [Column("Primary_Number_Button")]
        [NPoco.Column("Primary_Number_Button")]
        public int? PrimaryNumberButton { get; set; }
        /// <summary>
        /// Primary_Number_Button provided by CAIRS
        /// </summary>
        [Column("Primary_Number_Button_CAIRS")]
        [NPoco.Column("Primary_Number_Button_CAIRS")]
        public int? PrimaryNumberButtonCAIRS { get; set; }
        /// <summary>
        /// Coverage_Path_1
        /// </summary>
        [Column("Coverage_Path_1")]
        [NPoco.Column("Coverage_Path_1")]
        public string CoveragePath1 { get; set; }
        /// <summary>
        /// Coverage_Path_1 provided by CAIRS
        /// </summary>
        [Column("Coverage_Path_1_CAIRS")]
        [NPoco.Column("Coverage_Path_1_CAIRS")]
        public string CoveragePath1CAIRS { get; set; }
        /// <summary>
        /// Coverage_Path_2
        /// </summary>
        [Column("Coverage_Path_2")]
        [NPoco.Column("Coverage_Path_2")]
        public string CoveragePath2 { get; set; }
        /// <summary>
        /// Coverage_Path_2 provided by CAIRS
        /// </summary>
        [Column("Coverage_Path_2_CAIRS")]
        [NPoco.Column("Coverage_Path_2_CAIRS")]
        public string CoveragePath2CAIRS { get; set; }
        /// <summary>Emergency response location GUID in inventory model</summary>
        [Column("EmergencyResponseLocationGUID")]
        [NPoco.Column("EmergencyResponseLocationGUID")]
        public Guid? EmergencyResponseLocationGUID { get; set; }

        /// <summary>Emergency response location GUID in inventory model provided by Cairs</summary>
        [Column("EmergencyResponseLocationGUID_CAIRS")]
        [NPoco.Column("EmergencyResponseLocationGUID_CAIRS")]
        public Guid? EmergencyResponseLocationGUIDCAIRS { get; set; }

        /// <summary>Set button GUID in inventory model</summary>
        [Column("SetButtonGUID"), NPoco.Column("SetButtonGUID")]
        public Guid? SetButtonGUID { get; set; }

        /// <summary>Set button GUID in inventory model provided by Cairs</summary>
        [Column("SetButtonGUID_CAIRS"), NPoco.Column("SetButtonGUID_CAIRS")]
        public Guid? SetButtonGUIDCAIRS { get; set; }

        /// <summary>Set GUID in inventory model</summary>
        [Column("SetGUID")]
        [NPoco.Column("SetGUID")]
        public Guid? SetGUID { get; set; }

        /// <summary>Set GUID in inventory model provided by Cairs</summary>
        [Column("SetGUID_CAIRS")]
        [NPoco.Column("SetGUID_CAIRS")]
        public Guid? SetGUIDCAIRS { get; set; }

        /// <summary>
        /// Button_Number
        /// </summary>
        [Column("Button_Number")]
        [NPoco.Column("Button_Number")]
        public byte? ButtonNumber { get; set; }
        /// <summary>
        /// Button_Number provided by CAIRS
        /// </summary>
        [Column("Button_Number_CAIRS")]
        [NPoco.Column("Button_Number_CAIRS")]
        public byte? ButtonNumberCAIRS { get; set; }
        /// <summary>
        /// Button_Type
        /// </summary>
        [Column("Button_Type")]
        [NPoco.Column("Button_Type")]
        public byte? ButtonType { get; set; }
        /// <summary>
        /// Button_Type provided by CAIRS
        /// </summary>
        [Column("Button_Type_CAIRS")]
        [NPoco.Column("Button_Type_CAIRS")]
        public byte? ButtonTypeCAIRS { get; set; }
        /// <summary>
        /// Button_Channel
        /// </summary>
        [Column("Button_Channel")]
        [NPoco.Column("Button_Channel")]
        public byte? ButtonChannel { get; set; }
        /// <summary>
        /// Button_Channel provided by CAIRS
        /// </summary>
        [Column("Button_Channel_CAIRS")]
        [NPoco.Column("Button_Channel_CAIRS")]
        public byte? ButtonChannelCAIRS { get; set; }
        /// <summary>Directory line GUID in system inventory model</summary>
        [Column("DirectoryLineGUID")]
        [NPoco.Column("DirectoryLineGUID")]
        public Guid? DirectoryLineGUID { get; set; }

        /// <summary>Directory line GUID in system inventory model provided by Cairs</summary>
        [Column("DirectoryLineGUID_CAIRS")]
        [NPoco.Column("DirectoryLineGUID_CAIRS")]
        public Guid? DirectoryLineGUIDCAIRS { get; set; }

        /// <summary>Number plan listing GUID in inventory model</summary>
        [Column("NumberPlanListingGUID")]
        [NPoco.Column("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID { get; set; }

        /// <summary>Number plan listing GUID in inventory model provided by Cairs</summary>
        [Column("NumberPlanListingGUID_CAIRS")]
        [NPoco.Column("NumberPlanListingGUID_CAIRS")]
        public Guid? NumberPlanListingGUIDCAIRS { get; set; }

        /// <summary>Primary directory line listing GUID in inventory model</summary>
        [Column("PrimaryDirectoryLineListingGUID")]
        [NPoco.Column("PrimaryDirectoryLineListingGUID")]
        public Guid? PrimaryDirectoryLineListingGUID { get; set; }

        /// <summary>Primary directory line listing GUID in inventory model provided by Cairs</summary>
        [Column("PrimaryDirectoryLineListingGUID_CAIRS")]
        [NPoco.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
        public Guid? PrimaryDirectoryLineListingGUIDCAIRS { get; set; }

        /// <summary>Directory line properties GUID in inventory model</summary>
        [Column("DirLinePropsGUID")]
        [NPoco.Column("DirLinePropsGUID")]
        public Guid? DirLinePropsGUID { get; set; }

        /// <summary>Directory line properties GUID in inventory model provided by Cairs</summary>
        [Column("DirLinePropsGUID_CAIRS")]
        [NPoco.Column("DirLinePropsGUID_CAIRS")]
        public Guid? DirLinePropsGUIDCAIRS { get; set; }

        /// <summary>
        /// Trouble_Priority
        /// </summary><!-- case 00009244 add DirectoryMiscs -->
        [Column("Trouble_Priority")]
        [NPoco.Column("Trouble_Priority")]
        public string TroublePriority { get; set; }
        /// <summary>
        /// Trouble_Priority provided by CAIRS
        /// </summary><!-- case 00009244 add DirectoryMiscs -->
        [Column("Trouble_Priority_CAIRS")]
        [NPoco.Column("Trouble_Priority_CAIRS")]
        public string TroublePriorityCAIRS { get; set; }
        /// <summary>
        /// Yearly_Audit_Date
        /// </summary>
        [Column("Yearly_Audit_Date")]
        [NPoco.Column("Yearly_Audit_Date")]
        public DateTime? YearlyAuditDate { get; set; }
        /// <summary>
        /// Yearly_Audit_Date provided by CAIRS
        /// </summary>
        [Column("Yearly_Audit_Date_CAIRS")]
        [NPoco.Column("Yearly_Audit_Date_CAIRS")]
        public DateTime? YearlyAuditDateCAIRS { get; set; }
        /// <summary>
        /// Install_Date
        /// </summary>
        [Column("Install_Date")]
        [NPoco.Column("Install_Date")]
        public DateTime? InstallDate { get; set; }
        /// <summary>
        /// Install_Date provided by CAIRS
        /// </summary>
        [Column("Install_Date_CAIRS")]
        [NPoco.Column("Install_Date_CAIRS")]
        public DateTime? InstallDateCAIRS { get; set; }
        /// <summary>
        /// Personnel
        /// </summary>
        [Column("Personnel")]
        [NPoco.Column("Personnel")]
        public string Personnel { get; set; }
        /// <summary>
        /// Personnel provided by CAIRS
        /// </summary>
        [Column("Personnel_CAIRS")]
        [NPoco.Column("Personnel_CAIRS")]
        public string PersonnelCAIRS { get; set; }
        /// <summary>
        /// Job_Description
        /// </summary>
        [Column("Job_Description")]
        [NPoco.Column("Job_Description")]
        public string JobDescription { get; set; }
        /// <summary>
        /// Job_Description provided by CAIRS
        /// </summary>
        [Column("Job_Description_CAIRS")]
        [NPoco.Column("Job_Description_CAIRS")]
        public string JobDescriptionCAIRS { get; set; }
        /// <summary>
        /// Office_Symbol
        /// </summary>
        [Column("Office_Symbol")]
        [NPoco.Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }
        /// <summary>
        /// Office_Symbol provided by CAIRS
        /// </summary>
        [Column("Office_Symbol_CAIRS")]
        [NPoco.Column("Office_Symbol_CAIRS")]
        public string OfficeSymbolCAIRS { get; set; }
        /// <summary>
        /// Contact_Phone_Number
        /// </summary>
        [Column("Contact_Phone_Number")]
        [NPoco.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }
        /// <summary>
        /// Contact_Phone_Number provided by CAIRS
        /// </summary>
        [Column("Contact_Phone_Number_CAIRS")]
        [NPoco.Column("Contact_Phone_Number_CAIRS")]
        public string ContactPhoneNumberCAIRS { get; set; }
        /// <summary>
        /// Key_Word
        /// </summary>
        [Column("Key_Word")]
        [NPoco.Column("Key_Word")]
        public string KeyWord { get; set; }
        /// <summary>
        /// Key_Word provided by CAIRS
        /// </summary>
        [Column("Key_Word_CAIRS")]
        [NPoco.Column("Key_Word_CAIRS")]
        public string KeyWordCAIRS { get; set; }
        /// <summary>
        /// Public_Display_Name
        /// </summary>
        [Column("Public_Display_Name")]
        [NPoco.Column("Public_Display_Name")]
        public string PublicDisplayName { get; set; }
        /// <summary>
        /// Public_Display_Name provided by CAIRS
        /// </summary>
        [Column("Public_Display_Name_CAIRS")]
        [NPoco.Column("Public_Display_Name_CAIRS")]
        public string PublicDisplayNameCAIRS { get; set; }
        /// <summary>
        /// Private_Display_Name
        /// </summary>
        [Column("Private_Display_Name")]
        [NPoco.Column("Private_Display_Name")]
        public string PrivateDisplayName { get; set; }
        /// <summary>
        /// Private_Display_Name provided by CAIRS
        /// </summary>
        [Column("Private_Display_Name_CAIRS")]
        [NPoco.Column("Private_Display_Name_CAIRS")]
        public string PrivateDisplayNameCAIRS { get; set; }
        /// <summary>
        /// Long_Display_Name
        /// </summary>
        [Column("Long_Display_Name")]
        [NPoco.Column("Long_Display_Name")]
        public string LongDisplayName { get; set; }
        /// <summary>
        /// Long_Display_Name provided by CAIRS
        /// </summary>
        [Column("Long_Display_Name_CAIRS")]
        [NPoco.Column("Long_Display_Name_CAIRS")]
        public string LongDisplayNameCAIRS { get; set; }
        /// <summary>
        /// Publishing
        /// </summary>
        [Column("Publishing")]
        [NPoco.Column("Publishing")]
        public byte? Publishing { get; set; }
        /// <summary>
        /// Publishing provided by CAIRS
        /// </summary>
        [Column("Publishing_CAIRS")]
        [NPoco.Column("Publishing_CAIRS")]
        public byte? PublishingCAIRS { get; set; }
        /// <summary>
        /// Alt_Number
        /// </summary>
        [Column("Alt_Number")]
        [NPoco.Column("Alt_Number")]
        public string AltNumber { get; set; }
        /// <summary>
        /// Alt_Number provided by CAIRS
        /// </summary>
        [Column("Alt_Number_CAIRS")]
        [NPoco.Column("Alt_Number_CAIRS")]
        public string AltNumberCAIRS { get; set; }
        /// <summary>
        /// First of ten directory slots, Directory_Misc_1 to Directory_Misc_10, each paired with a
        /// _CAIRS column. They form a separate group from the twenty set slots, and the class holds
        /// only ten.
        /// </summary>
        [Column("Directory_Misc_1")]
        [NPoco.Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_1. Like its local twin it is a nullable string, so
        /// either side may be missing.
        /// </summary>
        [Column("Directory_Misc_1_CAIRS")]
        [NPoco.Column("Directory_Misc_1_CAIRS")]
        public string DirectoryMisc1CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_2. The Column and NPoco.Column strings must stay identical when
        /// edited.
        /// </summary>
        [Column("Directory_Misc_2")]
        [NPoco.Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_2.
        /// </summary>
        [Column("Directory_Misc_2_CAIRS")]
        [NPoco.Column("Directory_Misc_2_CAIRS")]
        public string DirectoryMisc2CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_3.
        /// </summary>
        [Column("Directory_Misc_3")]
        [NPoco.Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_3.
        /// </summary>
        [Column("Directory_Misc_3_CAIRS")]
        [NPoco.Column("Directory_Misc_3_CAIRS")]
        public string DirectoryMisc3CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_4.
        /// </summary>
        [Column("Directory_Misc_4")]
        [NPoco.Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_4.
        /// </summary>
        [Column("Directory_Misc_4_CAIRS")]
        [NPoco.Column("Directory_Misc_4_CAIRS")]
        public string DirectoryMisc4CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_5.
        /// </summary>
        [Column("Directory_Misc_5")]
        [NPoco.Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_5.
        /// </summary>
        [Column("Directory_Misc_5_CAIRS")]
        [NPoco.Column("Directory_Misc_5_CAIRS")]
        public string DirectoryMisc5CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_6.
        /// </summary>
        [Column("Directory_Misc_6")]
        [NPoco.Column("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_6.
        /// </summary>
        [Column("Directory_Misc_6_CAIRS")]
        [NPoco.Column("Directory_Misc_6_CAIRS")]
        public string DirectoryMisc6CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_7.
        /// </summary>
        [Column("Directory_Misc_7")]
        [NPoco.Column("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_7.
        /// </summary>
        [Column("Directory_Misc_7_CAIRS")]
        [NPoco.Column("Directory_Misc_7_CAIRS")]
        public string DirectoryMisc7CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_8.
        /// </summary>
        [Column("Directory_Misc_8")]
        [NPoco.Column("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_8.
        /// </summary>
        [Column("Directory_Misc_8_CAIRS")]
        [NPoco.Column("Directory_Misc_8_CAIRS")]
        public string DirectoryMisc8CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_9.
        /// </summary>
        [Column("Directory_Misc_9")]
        [NPoco.Column("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_9.
        /// </summary>
        [Column("Directory_Misc_9_CAIRS")]
        [NPoco.Column("Directory_Misc_9_CAIRS")]
        public string DirectoryMisc9CAIRS { get; set; }
        /// <summary>
        /// Local Directory_Misc_10, the last directory slot.
        /// </summary>
        [Column("Directory_Misc_10")]
        [NPoco.Column("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }
        /// <summary>
        /// External value for Directory_Misc_10. Extending the group needs new column pairs and
        /// both attributes on each property, as with the set slots.
        /// </summary>
        [Column("Directory_Misc_10_CAIRS")]
        [NPoco.Column("Directory_Misc_10_CAIRS")]
        public string DirectoryMisc10CAIRS { get; set; }
        /// <summary>
        /// Call_Appearance_Number
        /// </summary>
        [Column("Call_Appearance_Number")]
        [NPoco.Column("Call_Appearance_Number")]
        public byte? CallAppearanceNumber { get; set; }
        /// <summary>
        /// Call_Appearance_Number provided by CAIRS
        /// </summary>
        [Column("Call_Appearance_Number_CAIRS")]
        [NPoco.Column("Call_Appearance_Number_CAIRS")]
        public byte? CallAppearanceNumberCAIRS { get; set; }
        /// <summary>
        /// Active_Or_Suspended
        /// </summary>
        [Column("Active_Or_Suspended")]
        [NPoco.Column("Active_Or_Suspended")]
        public byte? ActiveOrSuspended { get; set; }
        /// <summary>
        /// Active_Or_Suspended provided by CAIRS
        /// </summary>
        [Column("Active_Or_Suspended_CAIRS")]
        [NPoco.Column("Active_Or_Suspended_CAIRS")]
        public byte? ActiveOrSuspendedCAIRS { get; set; }
        /// <summary>Directory line properties GUID in inventory model</summary>
        [Column("DirectoryLinePropertiesGUID")]
        [NPoco.Column("DirectoryLinePropertiesGUID")]
        public Guid? DirectoryLinePropertiesGUID { get; set; }

        /// <summary>Directory line properties GUID in inventory model provided by Cairs</summary>
        [Column("DirectoryLinePropertiesGUID_CAIRS")]
        [NPoco.Column("DirectoryLinePropertiesGUID_CAIRS")]
        public Guid? DirectoryLinePropertiesGUIDCAIRS { get; set; }

        /// <summary>Class of service GUID in inventory model</summary>
        [Column("ClassOfServiceGUID")]
        [NPoco.Column("ClassOfServiceGUID")]
        public Guid? ClassOfServiceGUID { get; set; }

        /// <summary>Class of service GUID in inventory model provided by Cairs</summary>
        [Column("ClassOfServiceGUID_CAIRS")]
        [NPoco.Column("ClassOfServiceGUID_CAIRS")]
        public Guid? ClassOfServiceGUIDCAIRS { get; set; }

        /// <summary>Class of service data GUID in inventory model</summary>
        [Column("ClassOfServiceDataGUID")]
        [NPoco.Column("ClassOfServiceDataGUID")]
        public Guid? ClassOfServiceDataGUID { get; set; }

        /// <summary>Class of service data GUID in inventory model provided by Cairs</summary>
        [Column("ClassOfServiceDataGUID_CAIRS")]
        [NPoco.Column("ClassOfServiceDataGUID_CAIRS")]
        public Guid? ClassOfServiceDataGUIDCAIRS { get; set; }

        /// <summary>Class of service voice GUID in inventory model</summary>
        [Column("ClassOfServiceVoiceGUID")]
        [NPoco.Column("ClassOfServiceVoiceGUID")]
        public Guid? ClassOfServiceVoiceGUID { get; set; }

        /// <summary>Class of service voice GUID in inventory model provided by Cairs</summary>
        [Column("ClassOfServiceVoiceGUID_CAIRS")]
        [NPoco.Column("ClassOfServiceVoiceGUID_CAIRS")]
        public Guid? ClassOfServiceVoiceGUIDCAIRS { get; set; }

        /// <summary>Class of restriction GUID in inventory model</summary>
        [Column("ClassOfRestrictionGUID")]
        [NPoco.Column("ClassOfRestrictionGUID")]
        public Guid? ClassOfRestrictionGUID { get; set; }

        /// <summary>Class of restriction GUID in inventory model provided by Cairs</summary>
        [Column("ClassOfRestrictionGUID_CAIRS")]
        [NPoco.Column("ClassOfRestrictionGUID_CAIRS")]
        public Guid? ClassOfRestrictionGUIDCAIRS { get; set; }

        /// <summary>Class of restriction data GUID in inventory model</summary>
        [Column("ClassOfRestrictionDataGUID")]
        [NPoco.Column("ClassOfRestrictionDataGUID")]
        public Guid? ClassOfRestrictionDataGUID { get; set; }

        /// <summary>Class of restriction data GUID in inventory model provided by Cairs</summary>
        [Column("ClassOfRestrictionDataGUID_CAIRS")]
        [NPoco.Column("ClassOfRestrictionDataGUID_CAIRS")]
        public Guid? ClassOfRestrictionDataGUIDCAIRS { get; set; }

        /// <summary>Class of restriction voice GUID in inventory model</summary>
        [Column("ClassOfRestrictionVoiceGUID")]
        [NPoco.Column("ClassOfRestrictionVoiceGUID")]
        public Guid? ClassOfRestrictionVoiceGUID { get; set; }

        /// <summary>Class of restriction voice GUID in inventory model provided by Cairs</summary>
        [Column("ClassOfRestrictionVoiceGUID_CAIRS")]
        [NPoco.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
        public Guid? ClassOfRestrictionVoiceGUIDCAIRS { get; set; }

        /// <summary>Switch speed dial group 1 GUID in inventory model</summary>
        [Column("SwitchSpeedDialGroup1GUID")]
        [NPoco.Column("SwitchSpeedDialGroup1GUID")]
        public Guid? SwitchSpeedDialGroup1GUID { get; set; }

        /// <summary>Switch speed dial group 1 GUID in inventory model provided by Cairs</summary>
        [Column("SwitchSpeedDialGroup1GUID_CAIRS")]
        [NPoco.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
        public Guid? SwitchSpeedDialGroup1GUIDCAIRS { get; set; }

        /// <summary>Switch speed dial group 2 GUID in inventory model</summary>
        [Column("SwitchSpeedDialGroup2GUID")]
        [NPoco.Column("SwitchSpeedDialGroup2GUID")]
        public Guid? SwitchSpeedDialGroup2GUID { get; set; }

        /// <summary>Switch speed dial group 2 GUID in inventory model provided by Cairs</summary>
        [Column("SwitchSpeedDialGroup2GUID_CAIRS")]
        [NPoco.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
        public Guid? SwitchSpeedDialGroup2GUIDCAIRS { get; set; }

        /// <summary>
        /// Customer_Group
        /// </summary>
        [Column("Customer_Group")]
        [NPoco.Column("Customer_Group")]
        public string CustomerGroup { get; set; }
        /// <summary>
        /// Customer_Group provided by CAIRS
        /// </summary>
        [Column("Customer_Group_CAIRS")]
        [NPoco.Column("Customer_Group_CAIRS")]
        public string CustomerGroupCAIRS { get; set; }
        /// <summary>
        /// Customer_SubGroup
        /// </summary>
        [Column("Customer_SubGroup")]
        [NPoco.Column("Customer_SubGroup")]
        public string CustomerSubGroup { get; set; }
        /// <summary>
        /// Customer_SubGroup provided by CAIRS
        /// </summary>
        [Column("Customer_SubGroup_CAIRS")]
        [NPoco.Column("Customer_SubGroup_CAIRS")]
        public string CustomerSubGroupCAIRS { get; set; }
        /// <summary>
        /// CXGRP
        /// </summary>
        [Column("CXGRP")]
        [NPoco.Column("CXGRP")]
        public string CXGRP { get; set; }
        /// <summary>
        /// CXGRP provided by CAIRS
        /// </summary>
        [Column("CXGRP_CAIRS")]
        [NPoco.Column("CXGRP_CAIRS")]
        public string CXGRPCAIRS { get; set; }
        /// <summary>
        /// RAX
        /// </summary>
        [Column("RAX")]
        [NPoco.Column("RAX")]
        public int? RAX { get; set; }
        /// <summary>
        /// RAX provided by CAIRS
        /// </summary>
        [Column("RAX_CAIRS")]
        [NPoco.Column("RAX_CAIRS")]
        public int? RAXCAIRS { get; set; }
        /// <summary>
        /// Ring_Type
        /// </summary>
        [Column("Ring_Type")]
        [NPoco.Column("Ring_Type")]
        public string RingType { get; set; }
        /// <summary>
        /// Ring_Type provided by CAIRS
        /// </summary>
        [Column("Ring_Type_CAIRS")]
        [NPoco.Column("Ring_Type_CAIRS")]
        public string RingTypeCAIRS { get; set; }
        /// <summary>
        /// Password
        /// </summary>
        [Column("Password")]
        [NPoco.Column("Password")]
        public string Password { get; set; }
        /// <summary>
        /// Password provided by CAIRS
        /// </summary>
        [Column("Password_CAIRS")]
        [NPoco.Column("Password_CAIRS")]
        public string PasswordCAIRS { get; set; }
        /// <summary>
        /// Profile
        /// </summary>
        [Column("Profile")]
        [NPoco.Column("Profile")]
        public string Profile { get; set; }
        /// <summary>
        /// Profile provided by CAIRS
        /// </summary>
        [Column("Profile_CAIRS")]
        [NPoco.Column("Profile_CAIRS")]
        public string ProfileCAIRS { get; set; }
        /// <summary>Feature package GUID in inventory model</summary>
        [Column("FeaturePackageGUID")]
        [NPoco.Column("FeaturePackageGUID")]
        public Guid? FeaturePackageGUID { get; set; }

        /// <summary>Feature package GUID in inventory model provided by Cairs</summary>
        [Column("FeaturePackageGUID_CAIRS")]
        [NPoco.Column("FeaturePackageGUID_CAIRS")]
        public Guid? FeaturePackageGUIDCAIRS { get; set; }

        /// <summary>
        /// ILNATT
        /// </summary>
        [Column("ILNATT")]
        [NPoco.Column("ILNATT")]
        public string ILNATT { get; set; }
        /// <summary>
        /// ILNATT provided by CAIRS
        /// </summary>
        [Column("ILNATT_CAIRS")]
        [NPoco.Column("ILNATT_CAIRS")]
        public string ILNATTCAIRS { get; set; }
        /// <summary>
        /// Zone
        /// </summary>
        [Column("Zone")]
        [NPoco.Column("Zone")]
        public string Zone { get; set; }
        /// <summary>
        /// Zone provided by CAIRS
        /// </summary>
        [Column("Zone_CAIRS")]
        [NPoco.Column("Zone_CAIRS")]
        public string ZoneCAIRS { get; set; }
        /// <summary>
        /// Key_Dial_Tone_Feature
        /// </summary>
        [Column("Key_Dial_Tone_Feature")]
        [NPoco.Column("Key_Dial_Tone_Feature")]
        public string KeyDialToneFeature { get; set; }
        /// <summary>
        /// Key_Dial_Tone_Feature provided by CAIRS
        /// </summary>
        [Column("Key_Dial_Tone_Feature_CAIRS")]
        [NPoco.Column("Key_Dial_Tone_Feature_CAIRS")]
        public string KeyDialToneFeatureCAIRS { get; set; }
        /// <summary>COS name GUID in inventory model</summary>
        [Column("COSNameGUID"), NPoco.Column("COSNameGUID")]
        public Guid? COSNameGUID { get; set; }

        /// <summary>COS name GUID in inventory model provided by Cairs</summary>
        [Column("COSNameGUID_CAIRS"), NPoco.Column("COSNameGUID_CAIRS")]
        public Guid? COSNameGUIDCAIRS { get; set; }

        /// <summary>COR name GUID in inventory model</summary>
        [Column("CORNameGUID"), NPoco.Column("CORNameGUID")]
        public Guid? CORNameGUID { get; set; }

        /// <summary>COR name GUID in inventory model provided by Cairs</summary>
        [Column("CORNameGUID_CAIRS"), NPoco.Column("CORNameGUID_CAIRS")]
        public Guid? CORNameGUIDCAIRS { get; set; }

        /// <summary>
        /// Hunt
        /// </summary>
        [Column("Hunt")]
        [NPoco.Column("Hunt")]
        public string Hunt { get; set; }
        /// <summary>
        /// Hunt provided by CAIRS
        /// </summary>
        [Column("Hunt_CAIRS")]
        [NPoco.Column("Hunt_CAIRS")]
        public string HuntCAIRS { get; set; }
        /// <summary>
        /// SIP_Client_Type
        /// </summary>
        [Column("SIP_Client_Type")]
        [NPoco.Column("SIP_Client_Type")]
        public string SIPClientType { get; set; }
        /// <summary>
        /// SIP_Client_Type provided by CAIRS
        /// </summary>
        [Column("SIP_Client_Type_CAIRS")]
        [NPoco.Column("SIP_Client_Type_CAIRS")]
        public string SIPClientTypeCAIRS { get; set; }
        /// <summary>
        /// SIP_EP_Name
        /// </summary>
        [Column("SIP_EP_Name")]
        [NPoco.Column("SIP_EP_Name")]
        public string SIPEPName { get; set; }
        /// <summary>
        /// SIP_EP_Name provided by CAIRS
        /// </summary>
        [Column("SIP_EP_Name_CAIRS")]
        [NPoco.Column("SIP_EP_Name_CAIRS")]
        public string SIPEPNameCAIRS { get; set; }
        /// <summary>
        /// SIP_VMG_Name
        /// </summary>
        [Column("SIP_VMG_Name")]
        [NPoco.Column("SIP_VMG_Name")]
        public string SIPVMGName { get; set; }
        /// <summary>
        /// SIP_VMG_Name provided by CAIRS
        /// </summary>
        [Column("SIP_VMG_Name_CAIRS")]
        [NPoco.Column("SIP_VMG_Name_CAIRS")]
        public string SIPVMGNameCAIRS { get; set; }
        /// <summary>
        /// SIP_DN
        /// </summary>
        [Column("SIP_DN")]
        [NPoco.Column("SIP_DN")]
        public string SIPDN { get; set; }
        /// <summary>
        /// SIP_DN provided by CAIRS
        /// </summary>
        [Column("SIP_DN_CAIRS")]
        [NPoco.Column("SIP_DN_CAIRS")]
        public string SIPDNCAIRS { get; set; }
        /// <summary>
        /// SIP_Time_Zone
        /// </summary>
        [Column("SIP_Time_Zone")]
        [NPoco.Column("SIP_Time_Zone")]
        public string SIPTimeZone { get; set; }
        /// <summary>
        /// SIP_Time_Zone provided by CAIRS
        /// </summary>
        [Column("SIP_Time_Zone_CAIRS")]
        [NPoco.Column("SIP_Time_Zone_CAIRS")]
        public string SIPTimeZoneCAIRS { get; set; }
        /// <summary>
        /// SIP_Location
        /// </summary>
        [Column("SIP_Location")]
        [NPoco.Column("SIP_Location")]
        public string SIPLocation { get; set; }
        /// <summary>
        /// SIP_Location provided by CAIRS
        /// </summary>
        [Column("SIP_Location_CAIRS")]
        [NPoco.Column("SIP_Location_CAIRS")]
        public string SIPLocationCAIRS { get; set; }
        /// <summary>
        /// SIP_Package
        /// </summary>
        [Column("SIP_Package")]
        [NPoco.Column("SIP_Package")]
        public string SIPPackage { get; set; }
        /// <summary>
        /// SIP_Package provided by CAIRS
        /// </summary>
        [Column("SIP_Package_CAIRS")]
        [NPoco.Column("SIP_Package_CAIRS")]
        public string SIPPackageCAIRS { get; set; }
        /// <summary>
        /// SIP_URI
        /// </summary>
        [Column("SIP_URI")]
        [NPoco.Column("SIP_URI")]
        public string SIPURI { get; set; }
        /// <summary>
        /// SIP_URI provided by CAIRS
        /// </summary>
        [Column("SIP_URI_CAIRS")]
        [NPoco.Column("SIP_URI_CAIRS")]
        public string SIPURICAIRS { get; set; }
        /// <summary>
        /// SIP_Sub_Domain
        /// </summary>
        [Column("SIP_Sub_Domain")]
        [NPoco.Column("SIP_Sub_Domain")]
        public string SIPSubDomain { get; set; }
        /// <summary>
        /// SIP_Sub_Domain provided by CAIRS
        /// </summary>
        [Column("SIP_Sub_Domain_CAIRS")]
        [NPoco.Column("SIP_Sub_Domain_CAIRS")]
        public string SIPSubDomainCAIRS { get; set; }
        /// <summary>
        /// SIP_Group_DN
        /// </summary>
        [Column("SIP_Group_DN")]
        [NPoco.Column("SIP_Group_DN")]
        public string SIPGroupDN { get; set; }
        /// <summary>
        /// SIP_Group_DN provided by CAIRS
        /// </summary>
        [Column("SIP_Group_DN_CAIRS")]
        [NPoco.Column("SIP_Group_DN_CAIRS")]
        public string SIPGroupDNCAIRS { get; set; }
        /// <summary>
        /// SIP_Group_Type
        /// </summary>
        [Column("SIP_Group_Type")]
        [NPoco.Column("SIP_Group_Type")]
        public string SIPGroupType { get; set; }
        /// <summary>
        /// SIP_Group_Type provided by CAIRS
        /// </summary>
        [Column("SIP_Group_Type_CAIRS")]
        [NPoco.Column("SIP_Group_Type_CAIRS")]
        public string SIPGroupTypeCAIRS { get; set; }
        /// <summary>
        /// CICM_User
        /// </summary>
        [Column("CICM_User")]
        [NPoco.Column("CICM_User")]
        public string CICMUser { get; set; }
        /// <summary>
        /// CICM_User provided by CAIRS
        /// </summary>
        [Column("CICM_User_CAIRS")]
        [NPoco.Column("CICM_User_CAIRS")]
        public string CICMUserCAIRS { get; set; }
        /// <summary>
        /// Enterprise
        /// </summary>
        [Column("Enterprise")]
        [NPoco.Column("Enterprise")]
        public string Enterprise { get; set; }
        /// <summary>
        /// Enterprise provided by CAIRS
        /// </summary>
        [Column("Enterprise_CAIRS")]
        [NPoco.Column("Enterprise_CAIRS")]
        public string EnterpriseCAIRS { get; set; }
        /// <summary>Line class code GUID in inventory model</summary>
        [Column("LineClassCodeGUID")]
        [NPoco.Column("LineClassCodeGUID")]
        public Guid? LineClassCodeGUID { get; set; }

        /// <summary>Line class code GUID in inventory model provided by Cairs</summary>
        [Column("LineClassCodeGUID_CAIRS")]
        [NPoco.Column("LineClassCodeGUID_CAIRS")]
        public Guid? LineClassCodeGUIDCAIRS { get; set; }

        /// <summary>Data line class code GUID in inventory model</summary>
        [Column("DataLineClassCodeGUID")]
        [NPoco.Column("DataLineClassCodeGUID")]
        public Guid? DataLineClassCodeGUID { get; set; }

        /// <summary>Data line class code GUID in inventory model provided by Cairs</summary>
        [Column("DataLineClassCodeGUID_CAIRS")]
        [NPoco.Column("DataLineClassCodeGUID_CAIRS")]
        public Guid? DataLineClassCodeGUIDCAIRS { get; set; }

        /// <summary>
        /// Switch_Hunt_Group
        /// </summary>
        [Column("Switch_Hunt_Group")]
        [NPoco.Column("Switch_Hunt_Group")]
        public string SwitchHuntGroup { get; set; }
        /// <summary>
        /// Switch_Hunt_Group provided by CAIRS
        /// </summary>
        [Column("Switch_Hunt_Group_CAIRS")]
        [NPoco.Column("Switch_Hunt_Group_CAIRS")]
        public string SwitchHuntGroupCAIRS { get; set; }
        /// <summary>
        /// LHK
        /// </summary>
        [Column("LHK")]
        [NPoco.Column("LHK")]
        public string LHK { get; set; }
        /// <summary>
        /// LHK provided by CAIRS
        /// </summary>
        [Column("LHK_CAIRS")]
        [NPoco.Column("LHK_CAIRS")]
        public string LHKCAIRS { get; set; }
        /// <summary>
        /// FDN
        /// </summary>
        [Column("FDN")]
        [NPoco.Column("FDN")]
        public string FDN { get; set; }
        /// <summary>
        /// FDN provided by CAIRS
        /// </summary>
        [Column("FDN_CAIRS")]
        [NPoco.Column("FDN_CAIRS")]
        public string FDNCAIRS { get; set; }
        /// <summary>
        /// DES
        /// </summary>
        [Column("DES")]
        [NPoco.Column("DES")]
        public string DES { get; set; }
        /// <summary>
        /// DES provided by CAIRS
        /// </summary>
        [Column("DES_CAIRS")]
        [NPoco.Column("DES_CAIRS")]
        public string DESCAIRS { get; set; }
        /// <summary>
        /// LNRS
        /// </summary>
        [Column("LNRS")]
        [NPoco.Column("LNRS")]
        public string LNRS { get; set; }
        /// <summary>
        /// LNRS provided by CAIRS
        /// </summary>
        [Column("LNRS_CAIRS")]
        [NPoco.Column("LNRS_CAIRS")]
        public string LNRSCAIRS { get; set; }
        /// <summary>
        /// LPK
        /// </summary>
        [Column("LPK")]
        [NPoco.Column("LPK")]
        public string LPK { get; set; }
        /// <summary>
        /// LPK provided by CAIRS
        /// </summary>
        [Column("LPK_CAIRS")]
        [NPoco.Column("LPK_CAIRS")]
        public string LPKCAIRS { get; set; }
        /// <summary>
        /// RCO
        /// </summary>
        [Column("RCO")]
        [NPoco.Column("RCO")]
        public byte? RCO { get; set; }
        /// <summary>
        /// RCO provided by CAIRS
        /// </summary>
        [Column("RCO_CAIRS")]
        [NPoco.Column("RCO_CAIRS")]
        public byte? RCOCAIRS { get; set; }
        /// <summary>
        /// AST
        /// </summary>
        [Column("AST")]
        [NPoco.Column("AST")]
        public string AST { get; set; }
        /// <summary>
        /// AST provided by CAIRS
        /// </summary>
        [Column("AST_CAIRS")]
        [NPoco.Column("AST_CAIRS")]
        public string ASTCAIRS { get; set; }
        /// <summary>
        /// IAPG
        /// </summary>
        [Column("IAPG")]
        [NPoco.Column("IAPG")]
        public byte? IAPG { get; set; }
        /// <summary>
        /// IAPG provided by CAIRS
        /// </summary>
        [Column("IAPG_CAIRS")]
        [NPoco.Column("IAPG_CAIRS")]
        public byte? IAPGCAIRS { get; set; }
        /// <summary>
        /// VoiceMail
        /// </summary>
        [Column("VoiceMail")]
        [NPoco.Column("VoiceMail")]
        public string VoiceMail { get; set; }
        /// <summary>
        /// VoiceMail provided by CAIRS
        /// </summary>
        [Column("VoiceMail_CAIRS")]
        [NPoco.Column("VoiceMail_CAIRS")]
        public string VoiceMailCAIRS { get; set; }
        /// <summary>Call pickup group member GUID in inventory model</summary>
        [Column("CallPickUpGroupMemberGUID")]
        [NPoco.Column("CallPickUpGroupMemberGUID")]
        public Guid? CallPickUpGroupMemberGUID { get; set; }

        /// <summary>Call pickup group member GUID in inventory model provided by Cairs</summary>
        [Column("CallPickUpGroupMemberGUID_CAIRS")]
        [NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
        public Guid? CallPickUpGroupMemberGUIDCAIRS { get; set; }

        /// <summary>Call pickup group GUID in inventory model</summary>
        [Column("CallPickUpGroupGUID")]
        [NPoco.Column("CallPickUpGroupGUID")]
        public Guid? CallPickUpGroupGUID { get; set; }

        /// <summary>Call pickup group GUID in inventory model provided by Cairs</summary>
        [Column("CallPickUpGroupGUID_CAIRS")]
        [NPoco.Column("CallPickUpGroupGUID_CAIRS")]
        public Guid? CallPickUpGroupGUIDCAIRS { get; set; }

        /// <summary>
        /// CPU_Options
        /// </summary>
        [Column("CPU_Options")]
        [NPoco.Column("CPU_Options")]
        public string CPUOptions { get; set; }
        /// <summary>
        /// CPU_Options provided by CAIRS
        /// </summary>
        [Column("CPU_Options_CAIRS")]
        [NPoco.Column("CPU_Options_CAIRS")]
        public string CPUOptionsCAIRS { get; set; }
        /// <summary>Intercom group member GUID in inventory model</summary>
        [Column("IntercomGroupMemberGUID")]
        [NPoco.Column("IntercomGroupMemberGUID")]
        public Guid? IntercomGroupMemberGUID { get; set; }

        /// <summary>Intercom group member GUID in inventory model provided by Cairs</summary>
        [Column("IntercomGroupMemberGUID_CAIRS")]
        [NPoco.Column("IntercomGroupMemberGUID_CAIRS")]
        public Guid? IntercomGroupMemberGUIDCAIRS { get; set; }

        /// <summary>Intercom group GUID in inventory model</summary>
        [Column("IntercomGroupGUID")]
        [NPoco.Column("IntercomGroupGUID")]
        public Guid? IntercomGroupGUID { get; set; }

        /// <summary>Intercom group GUID in inventory model provided by Cairs</summary>
        [Column("IntercomGroupGUID_CAIRS")]
        [NPoco.Column("IntercomGroupGUID_CAIRS")]
        public Guid? IntercomGroupGUIDCAIRS { get; set; }

        /// <summary>
        /// Intercom_Address
        /// </summary>
        [Column("Intercom_Address")]
        [NPoco.Column("Intercom_Address")]
        public string IntercomAddress { get; set; }
        /// <summary>
        /// Intercom_Address provided by CAIRS
        /// </summary>
        [Column("Intercom_Address_CAIRS")]
        [NPoco.Column("Intercom_Address_CAIRS")]
        public string IntercomAddressCAIRS { get; set; }
        /// <summary>ACD group GUID in inventory model</summary>
        [Column("AcdGroupGUID")]
        [NPoco.Column("AcdGroupGUID")]
        public Guid? AcdGroupGUID { get; set; }

        /// <summary>ACD group GUID in inventory model provided by Cairs</summary>
        [Column("AcdGroupGUID_CAIRS")]
        [NPoco.Column("AcdGroupGUID_CAIRS")]
        public Guid? AcdGroupGUIDCAIRS { get; set; }

        /// <summary>
        /// Options
        /// </summary>
        [Column("Options")]
        [NPoco.Column("Options")]
        public string Options { get; set; }
        /// <summary>
        /// Options provided by CAIRS
        /// </summary>
        [Column("Options_CAIRS")]
        [NPoco.Column("Options_CAIRS")]
        public string OptionsCAIRS { get; set; }
        /// <summary>
        /// LCC
        /// </summary>
        [Column("LCC")]
        [NPoco.Column("LCC")]
        public string LCC { get; set; }
        /// <summary>
        /// LCC provided by CAIRS
        /// </summary>
        [Column("LCC_CAIRS")]
        [NPoco.Column("LCC_CAIRS")]
        public string LCCCAIRS { get; set; }
        /// <summary>External module GUID in inventory model</summary>
        [Column("Expansion_Module")]
        [NPoco.Column("Expansion_Module")]
        public Guid? ExpansionModule { get; set; }

        /// <summary>External module GUID in inventory model provided by Cairs</summary>
        [Column("Expansion_Module_CAIRS")]
        [NPoco.Column("Expansion_Module_CAIRS")]
        public Guid? ExpansionModuleCAIRS { get; set; }

        /// <summary>
        /// Expansion_Module_Count
        /// </summary>
        [Column("Expansion_Module_Count")]
        [NPoco.Column("Expansion_Module_Count")]
        public int? ExpansionModuleCount { get; set; }
        /// <summary>
        /// Expansion_Module_Count provided by CAIRS
        /// </summary>
        [Column("Expansion_Module_Count_CAIRS")]
        [NPoco.Column("Expansion_Module_Count_CAIRS")]
        public int? ExpansionModuleCountCAIRS { get; set; }
        /// <summary>Building GUID in connectivity model</summary>
        [Column("BuildingGUID")]
        [NPoco.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        /// <summary>Building GUID in connectivity model provided by Cairs</summary>
        [Column("BuildingGUID_CAIRS")]
        [NPoco.Column("BuildingGUID_CAIRS")]
        public Guid? BuildingGUIDCAIRS { get; set; }

        /// <summary>
        /// Floor
        /// </summary>
        [Column("Floor")]
        [NPoco.Column("Floor")]
        public string Floor { get; set; }
        /// <summary>
        /// Floor provided by CAIRS
        /// </summary>
        [Column("Floor_CAIRS")]
        [NPoco.Column("Floor_CAIRS")]
        public string FloorCAIRS { get; set; }
        /// <summary>
        /// Room
        /// </summary>
        [Column("Room")]
        [NPoco.Column("Room")]
        public string Room { get; set; }
        /// <summary>
        /// Room provided by CAIRS
        /// </summary>
        [Column("Room_CAIRS")]
        [NPoco.Column("Room_CAIRS")]
        public string RoomCAIRS { get; set; }
        /// <summary>
        /// Jack
        /// </summary>
        [Column("Jack")]
        [NPoco.Column("Jack")]
        public string Jack { get; set; }
        /// <summary>
        /// Jack provided by CAIRS
        /// </summary>
        [Column("Jack_CAIRS")]
        [NPoco.Column("Jack_CAIRS")]
        public string JackCAIRS { get; set; }
        /// <summary>
        /// First of three connectivity slots, Connectivity_Misc_1 to Connectivity_Misc_3, placed
        /// after the building, floor, room and jack pairs. Each is a nullable string with a _CAIRS
        /// partner.
        /// </summary>
        [Column("Connectivity_Misc_1")]
        [NPoco.Column("Connectivity_Misc_1")]
        public string ConnectivityMisc1 { get; set; }
        /// <summary>
        /// External value for Connectivity_Misc_1.
        /// </summary>
        [Column("Connectivity_Misc_1_CAIRS")]
        [NPoco.Column("Connectivity_Misc_1_CAIRS")]
        public string ConnectivityMisc1CAIRS { get; set; }
        /// <summary>
        /// Local Connectivity_Misc_2.
        /// </summary>
        [Column("Connectivity_Misc_2")]
        [NPoco.Column("Connectivity_Misc_2")]
        public string ConnectivityMisc2 { get; set; }
        /// <summary>
        /// External value for Connectivity_Misc_2.
        /// </summary>
        [Column("Connectivity_Misc_2_CAIRS")]
        [NPoco.Column("Connectivity_Misc_2_CAIRS")]
        public string ConnectivityMisc2CAIRS { get; set; }
        /// <summary>
        /// Local Connectivity_Misc_3, the last connectivity slot.
        /// </summary>
        [Column("Connectivity_Misc_3")]
        [NPoco.Column("Connectivity_Misc_3")]
        public string ConnectivityMisc3 { get; set; }
        /// <summary>
        /// External value for Connectivity_Misc_3. With ExplicitColumns, NPoco maps only what these
        /// attributes name, so a column added to the table stays unread until a property names it.
        /// </summary>
        [Column("Connectivity_Misc_3_CAIRS")]
        [NPoco.Column("Connectivity_Misc_3_CAIRS")]
        public string ConnectivityMisc3CAIRS { get; set; }
        /// <summary>
        /// BFTN
        /// </summary>
        [Column("BFTN")]
        [NPoco.Column("BFTN")]
        public string BFTN { get; set; }
        /// <summary>
        /// BFTN provided by CAIRS
        /// </summary>
        [Column("BFTN_CAIRS")]
        [NPoco.Column("BFTN_CAIRS")]
        public string BFTNCAIRS { get; set; }
        /// <summary>
        /// Channel
        /// </summary>
        [Column("Channel")]
        [NPoco.Column("Channel")]
        public string Channel { get; set; }
        /// <summary>
        /// Channel provided by CAIRS
        /// </summary>
        [Column("Channel_CAIRS")]
        [NPoco.Column("Channel_CAIRS")]
        public string ChannelCAIRS { get; set; }
        /// <summary>
        /// PrimaryExtension
        /// </summary>
        [Column("PrimaryExtension")]
        [NPoco.Column("PrimaryExtension")]
        public string PrimaryExtension { get; set; }
        /// <summary>
        /// PrimaryExtension provided by CAIRS
        /// </summary>
        [Column("PrimaryExtension_CAIRS")]
        [NPoco.Column("PrimaryExtension_CAIRS")]
        public string PrimaryExtensionCAIRS { get; set; }

        /// <summary>
        /// Make a copy of this instance
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }



    }
}
