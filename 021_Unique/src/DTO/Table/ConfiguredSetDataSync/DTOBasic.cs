using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ConfiguredSetDataSync
{
    /// <summary>
    /// Data transfer object (DTO) for the table ConfiguredSetDataSync.
    /// </summary>
    [Serializable]
    [TableOrView( "ConfiguredSetDataSync" )]
    [Unique.Lib.NPoco.TableName( "ConfiguredSetDataSync" )]
    [Unique.Lib.NPoco.PrimaryKey( "GUID" )]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        /// <summary>
        /// A unique identifier for the row.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
    	[Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
         
        /// <summary>
        /// The SyncProjectGUID data.
        /// </summary>
        [Column("SyncProjectGUID")]
    	[Unique.Lib.NPoco.Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID { get; set; }
         
        /// <summary>
        /// The Processing_State data.
        /// </summary>
        [Column("Processing_State")]
    	[Unique.Lib.NPoco.Column("Processing_State")]
        public byte ProcessingState { get; set; }
         
        /// <summary>
        /// The Record_State data.
        /// </summary>
        [Column("Record_State")]
    	[Unique.Lib.NPoco.Column("Record_State")]
        public byte RecordState { get; set; }
         
        /// <summary>
        /// The Status data.
        /// </summary>
        [Column("Status")]
    	[Unique.Lib.NPoco.Column("Status")]
        public string Status { get; set; }
         
        /// <summary>
        /// The SetMainGUID data.
        /// </summary>
        [Column("SetMainGUID")]
    	[Unique.Lib.NPoco.Column("SetMainGUID")]
        public System.Guid? SetMainGUID { get; set; }
         
        /// <summary>
        /// The SetMainGUID_CAIRS data.
        /// </summary>
        [Column("SetMainGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SetMainGUID_CAIRS")]
        public System.Guid? SetMainGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The SiteGUID data.
        /// </summary>
        [Column("SiteGUID")]
    	[Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }
         
        /// <summary>
        /// The SiteGUID_CAIRS data.
        /// </summary>
        [Column("SiteGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SiteGUID_CAIRS")]
        public System.Guid? SiteGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Set_Device_Identifier data.
        /// </summary>
        [Column("Set_Device_Identifier")]
    	[Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }
         
        /// <summary>
        /// The Set_Device_Identifier_CAIRS data.
        /// </summary>
        [Column("Set_Device_Identifier_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Device_Identifier_CAIRS")]
        public string SetDeviceIdentifierCAIRS { get; set; }
         
        /// <summary>
        /// The SwitchGUID data.
        /// </summary>
        [Column("SwitchGUID")]
    	[Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }
         
        /// <summary>
        /// The SwitchGUID_CAIRS data.
        /// </summary>
        [Column("SwitchGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SwitchGUID_CAIRS")]
        public System.Guid? SwitchGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The OrganizationGUID data.
        /// </summary>
        [Column("OrganizationGUID")]
    	[Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
         
        /// <summary>
        /// The OrganizationGUID_CAIRS data.
        /// </summary>
        [Column("OrganizationGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("OrganizationGUID_CAIRS")]
        public System.Guid? OrganizationGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The SubscriberGUID data.
        /// </summary>
        [Column("SubscriberGUID")]
    	[Unique.Lib.NPoco.Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID { get; set; }
         
        /// <summary>
        /// The SubscriberGUID_CAIRS data.
        /// </summary>
        [Column("SubscriberGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SubscriberGUID_CAIRS")]
        public System.Guid? SubscriberGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The TCOGuid data.
        /// </summary>
        [Column("TCOGuid")]
    	[Unique.Lib.NPoco.Column("TCOGuid")]
        public System.Guid? TCOGuid { get; set; }
         
        /// <summary>
        /// The TCOGuid_CAIRS data.
        /// </summary>
        [Column("TCOGuid_CAIRS")]
    	[Unique.Lib.NPoco.Column("TCOGuid_CAIRS")]
        public System.Guid? TCOGuidCAIRS { get; set; }
         
        /// <summary>
        /// The SetTemplateGUID data.
        /// </summary>
        [Column("SetTemplateGUID")]
    	[Unique.Lib.NPoco.Column("SetTemplateGUID")]
        public System.Guid? SetTemplateGUID { get; set; }
         
        /// <summary>
        /// The SetTemplateGUID_CAIRS data.
        /// </summary>
        [Column("SetTemplateGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SetTemplateGUID_CAIRS")]
        public System.Guid? SetTemplateGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The SetTypeGUID data.
        /// </summary>
        [Column("SetTypeGUID")]
    	[Unique.Lib.NPoco.Column("SetTypeGUID")]
        public System.Guid? SetTypeGUID { get; set; }
         
        /// <summary>
        /// The SetTypeGUID_CAIRS data.
        /// </summary>
        [Column("SetTypeGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SetTypeGUID_CAIRS")]
        public System.Guid? SetTypeGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The PortGUID data.
        /// </summary>
        [Column("PortGUID")]
    	[Unique.Lib.NPoco.Column("PortGUID")]
        public System.Guid? PortGUID { get; set; }
         
        /// <summary>
        /// The PortGUID_CAIRS data.
        /// </summary>
        [Column("PortGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("PortGUID_CAIRS")]
        public System.Guid? PortGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The PortDescription data.
        /// </summary>
        [Column("PortDescription")]
    	[Unique.Lib.NPoco.Column("PortDescription")]
        public string PortDescription { get; set; }
         
        /// <summary>
        /// The PortDescription_CAIRS data.
        /// </summary>
        [Column("PortDescription_CAIRS")]
    	[Unique.Lib.NPoco.Column("PortDescription_CAIRS")]
        public string PortDescriptionCAIRS { get; set; }
         
        /// <summary>
        /// The FeatureKeyMapGUID data.
        /// </summary>
        [Column("FeatureKeyMapGUID")]
    	[Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
        public System.Guid? FeatureKeyMapGUID { get; set; }
         
        /// <summary>
        /// The FeatureKeyMapGUID_CAIRS data.
        /// </summary>
        [Column("FeatureKeyMapGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("FeatureKeyMapGUID_CAIRS")]
        public System.Guid? FeatureKeyMapGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Trouble_Restoration_Priority data.
        /// </summary>
        [Column("Trouble_Restoration_Priority")]
    	[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }
         
        /// <summary>
        /// The Trouble_Restoration_Priority_CAIRS data.
        /// </summary>
        [Column("Trouble_Restoration_Priority_CAIRS")]
    	[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority_CAIRS")]
        public string TroubleRestorationPriorityCAIRS { get; set; }
         
        /// <summary>
        /// The IP_Address data.
        /// </summary>
        [Column("IP_Address")]
    	[Unique.Lib.NPoco.Column("IP_Address")]
        public string IPAddress { get; set; }
         
        /// <summary>
        /// The IP_Address_CAIRS data.
        /// </summary>
        [Column("IP_Address_CAIRS")]
    	[Unique.Lib.NPoco.Column("IP_Address_CAIRS")]
        public string IPAddressCAIRS { get; set; }
         
        /// <summary>
        /// The MAC_Address data.
        /// </summary>
        [Column("MAC_Address")]
    	[Unique.Lib.NPoco.Column("MAC_Address")]
        public string MACAddress { get; set; }
         
        /// <summary>
        /// The MAC_Address_CAIRS data.
        /// </summary>
        [Column("MAC_Address_CAIRS")]
    	[Unique.Lib.NPoco.Column("MAC_Address_CAIRS")]
        public string MACAddressCAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_1 data.
        /// </summary>
        [Column("Set_Misc_1")]
    	[Unique.Lib.NPoco.Column("Set_Misc_1")]
        public string SetMisc1 { get; set; }
         
        /// <summary>
        /// The Set_Misc_1_CAIRS data.
        /// </summary>
        [Column("Set_Misc_1_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_1_CAIRS")]
        public string SetMisc1CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_2 data.
        /// </summary>
        [Column("Set_Misc_2")]
    	[Unique.Lib.NPoco.Column("Set_Misc_2")]
        public string SetMisc2 { get; set; }
         
        /// <summary>
        /// The Set_Misc_2_CAIRS data.
        /// </summary>
        [Column("Set_Misc_2_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_2_CAIRS")]
        public string SetMisc2CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_3 data.
        /// </summary>
        [Column("Set_Misc_3")]
    	[Unique.Lib.NPoco.Column("Set_Misc_3")]
        public string SetMisc3 { get; set; }
         
        /// <summary>
        /// The Set_Misc_3_CAIRS data.
        /// </summary>
        [Column("Set_Misc_3_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_3_CAIRS")]
        public string SetMisc3CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_4 data.
        /// </summary>
        [Column("Set_Misc_4")]
    	[Unique.Lib.NPoco.Column("Set_Misc_4")]
        public string SetMisc4 { get; set; }
         
        /// <summary>
        /// The Set_Misc_4_CAIRS data.
        /// </summary>
        [Column("Set_Misc_4_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_4_CAIRS")]
        public string SetMisc4CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_5 data.
        /// </summary>
        [Column("Set_Misc_5")]
    	[Unique.Lib.NPoco.Column("Set_Misc_5")]
        public string SetMisc5 { get; set; }
         
        /// <summary>
        /// The Set_Misc_5_CAIRS data.
        /// </summary>
        [Column("Set_Misc_5_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_5_CAIRS")]
        public string SetMisc5CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_6 data.
        /// </summary>
        [Column("Set_Misc_6")]
    	[Unique.Lib.NPoco.Column("Set_Misc_6")]
        public string SetMisc6 { get; set; }
         
        /// <summary>
        /// The Set_Misc_6_CAIRS data.
        /// </summary>
        [Column("Set_Misc_6_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_6_CAIRS")]
        public string SetMisc6CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_7 data.
        /// </summary>
        [Column("Set_Misc_7")]
    	[Unique.Lib.NPoco.Column("Set_Misc_7")]
        public string SetMisc7 { get; set; }
         
        /// <summary>
        /// The Set_Misc_7_CAIRS data.
        /// </summary>
        [Column("Set_Misc_7_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_7_CAIRS")]
        public string SetMisc7CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_8 data.
        /// </summary>
        [Column("Set_Misc_8")]
    	[Unique.Lib.NPoco.Column("Set_Misc_8")]
        public string SetMisc8 { get; set; }
         
        /// <summary>
        /// The Set_Misc_8_CAIRS data.
        /// </summary>
        [Column("Set_Misc_8_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_8_CAIRS")]
        public string SetMisc8CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_9 data.
        /// </summary>
        [Column("Set_Misc_9")]
    	[Unique.Lib.NPoco.Column("Set_Misc_9")]
        public string SetMisc9 { get; set; }
         
        /// <summary>
        /// The Set_Misc_9_CAIRS data.
        /// </summary>
        [Column("Set_Misc_9_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_9_CAIRS")]
        public string SetMisc9CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_10 data.
        /// </summary>
        [Column("Set_Misc_10")]
    	[Unique.Lib.NPoco.Column("Set_Misc_10")]
        public string SetMisc10 { get; set; }
         
        /// <summary>
        /// The Set_Misc_10_CAIRS data.
        /// </summary>
        [Column("Set_Misc_10_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_10_CAIRS")]
        public string SetMisc10CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_11 data.
        /// </summary>
        [Column("Set_Misc_11")]
    	[Unique.Lib.NPoco.Column("Set_Misc_11")]
        public string SetMisc11 { get; set; }
         
        /// <summary>
        /// The Set_Misc_11_CAIRS data.
        /// </summary>
        [Column("Set_Misc_11_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_11_CAIRS")]
        public string SetMisc11CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_12 data.
        /// </summary>
        [Column("Set_Misc_12")]
    	[Unique.Lib.NPoco.Column("Set_Misc_12")]
        public string SetMisc12 { get; set; }
         
        /// <summary>
        /// The Set_Misc_12_CAIRS data.
        /// </summary>
        [Column("Set_Misc_12_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_12_CAIRS")]
        public string SetMisc12CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_13 data.
        /// </summary>
        [Column("Set_Misc_13")]
    	[Unique.Lib.NPoco.Column("Set_Misc_13")]
        public string SetMisc13 { get; set; }
         
        /// <summary>
        /// The Set_Misc_13_CAIRS data.
        /// </summary>
        [Column("Set_Misc_13_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_13_CAIRS")]
        public string SetMisc13CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_14 data.
        /// </summary>
        [Column("Set_Misc_14")]
    	[Unique.Lib.NPoco.Column("Set_Misc_14")]
        public string SetMisc14 { get; set; }
         
        /// <summary>
        /// The Set_Misc_14_CAIRS data.
        /// </summary>
        [Column("Set_Misc_14_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_14_CAIRS")]
        public string SetMisc14CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_15 data.
        /// </summary>
        [Column("Set_Misc_15")]
    	[Unique.Lib.NPoco.Column("Set_Misc_15")]
        public string SetMisc15 { get; set; }
         
        /// <summary>
        /// The Set_Misc_15_CAIRS data.
        /// </summary>
        [Column("Set_Misc_15_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_15_CAIRS")]
        public string SetMisc15CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_16 data.
        /// </summary>
        [Column("Set_Misc_16")]
    	[Unique.Lib.NPoco.Column("Set_Misc_16")]
        public string SetMisc16 { get; set; }
         
        /// <summary>
        /// The Set_Misc_16_CAIRS data.
        /// </summary>
        [Column("Set_Misc_16_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_16_CAIRS")]
        public string SetMisc16CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_17 data.
        /// </summary>
        [Column("Set_Misc_17")]
    	[Unique.Lib.NPoco.Column("Set_Misc_17")]
        public string SetMisc17 { get; set; }
         
        /// <summary>
        /// The Set_Misc_17_CAIRS data.
        /// </summary>
        [Column("Set_Misc_17_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_17_CAIRS")]
        public string SetMisc17CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_18 data.
        /// </summary>
        [Column("Set_Misc_18")]
    	[Unique.Lib.NPoco.Column("Set_Misc_18")]
        public string SetMisc18 { get; set; }
         
        /// <summary>
        /// The Set_Misc_18_CAIRS data.
        /// </summary>
        [Column("Set_Misc_18_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_18_CAIRS")]
        public string SetMisc18CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_19 data.
        /// </summary>
        [Column("Set_Misc_19")]
    	[Unique.Lib.NPoco.Column("Set_Misc_19")]
        public string SetMisc19 { get; set; }
         
        /// <summary>
        /// The Set_Misc_19_CAIRS data.
        /// </summary>
        [Column("Set_Misc_19_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_19_CAIRS")]
        public string SetMisc19CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Misc_20 data.
        /// </summary>
        [Column("Set_Misc_20")]
    	[Unique.Lib.NPoco.Column("Set_Misc_20")]
        public string SetMisc20 { get; set; }
         
        /// <summary>
        /// The Set_Misc_20_CAIRS data.
        /// </summary>
        [Column("Set_Misc_20_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Misc_20_CAIRS")]
        public string SetMisc20CAIRS { get; set; }
         
        /// <summary>
        /// The Set_Name_In_Switch data.
        /// </summary>
        [Column("Set_Name_In_Switch")]
    	[Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
        public string SetNameInSwitch { get; set; }
         
        /// <summary>
        /// The Set_Name_In_Switch_CAIRS data.
        /// </summary>
        [Column("Set_Name_In_Switch_CAIRS")]
    	[Unique.Lib.NPoco.Column("Set_Name_In_Switch_CAIRS")]
        public string SetNameInSwitchCAIRS { get; set; }
         
        /// <summary>
        /// The Hybrid_Digital data.
        /// </summary>
        [Column("Hybrid_Digital")]
    	[Unique.Lib.NPoco.Column("Hybrid_Digital")]
        public bool? HybridDigital { get; set; }
         
        /// <summary>
        /// The Hybrid_Digital_CAIRS data.
        /// </summary>
        [Column("Hybrid_Digital_CAIRS")]
    	[Unique.Lib.NPoco.Column("Hybrid_Digital_CAIRS")]
        public bool? HybridDigitalCAIRS { get; set; }
         
        /// <summary>
        /// The Primary_Number_Button data.
        /// </summary>
        [Column("Primary_Number_Button")]
    	[Unique.Lib.NPoco.Column("Primary_Number_Button")]
        public int? PrimaryNumberButton { get; set; }
         
        /// <summary>
        /// The Primary_Number_Button_CAIRS data.
        /// </summary>
        [Column("Primary_Number_Button_CAIRS")]
    	[Unique.Lib.NPoco.Column("Primary_Number_Button_CAIRS")]
        public int? PrimaryNumberButtonCAIRS { get; set; }
         
        /// <summary>
        /// The Coverage_Path_1 data.
        /// </summary>
        [Column("Coverage_Path_1")]
    	[Unique.Lib.NPoco.Column("Coverage_Path_1")]
        public string CoveragePath1 { get; set; }
         
        /// <summary>
        /// The Coverage_Path_1_CAIRS data.
        /// </summary>
        [Column("Coverage_Path_1_CAIRS")]
    	[Unique.Lib.NPoco.Column("Coverage_Path_1_CAIRS")]
        public string CoveragePath1CAIRS { get; set; }
         
        /// <summary>
        /// The Coverage_Path_2 data.
        /// </summary>
        [Column("Coverage_Path_2")]
    	[Unique.Lib.NPoco.Column("Coverage_Path_2")]
        public string CoveragePath2 { get; set; }
         
        /// <summary>
        /// The Coverage_Path_2_CAIRS data.
        /// </summary>
        [Column("Coverage_Path_2_CAIRS")]
    	[Unique.Lib.NPoco.Column("Coverage_Path_2_CAIRS")]
        public string CoveragePath2CAIRS { get; set; }
         
        /// <summary>
        /// The EmergencyResponseLocationGUID data.
        /// </summary>
        [Column("EmergencyResponseLocationGUID")]
    	[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
        public System.Guid? EmergencyResponseLocationGUID { get; set; }
         
        /// <summary>
        /// The EmergencyResponseLocationGUID_CAIRS data.
        /// </summary>
        [Column("EmergencyResponseLocationGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID_CAIRS")]
        public System.Guid? EmergencyResponseLocationGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The SetButtonGUID data.
        /// </summary>
        [Column("SetButtonGUID")]
    	[Unique.Lib.NPoco.Column("SetButtonGUID")]
        public System.Guid? SetButtonGUID { get; set; }
         
        /// <summary>
        /// The SetButtonGUID_CAIRS data.
        /// </summary>
        [Column("SetButtonGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SetButtonGUID_CAIRS")]
        public System.Guid? SetButtonGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The SetGUID data.
        /// </summary>
        [Column("SetGUID")]
    	[Unique.Lib.NPoco.Column("SetGUID")]
        public System.Guid? SetGUID { get; set; }
         
        /// <summary>
        /// The SetGUID_CAIRS data.
        /// </summary>
        [Column("SetGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SetGUID_CAIRS")]
        public System.Guid? SetGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Button_Number data.
        /// </summary>
        [Column("Button_Number")]
    	[Unique.Lib.NPoco.Column("Button_Number")]
        public byte? ButtonNumber { get; set; }
         
        /// <summary>
        /// The Button_Number_CAIRS data.
        /// </summary>
        [Column("Button_Number_CAIRS")]
    	[Unique.Lib.NPoco.Column("Button_Number_CAIRS")]
        public byte? ButtonNumberCAIRS { get; set; }
         
        /// <summary>
        /// The Button_Type data.
        /// </summary>
        [Column("Button_Type")]
    	[Unique.Lib.NPoco.Column("Button_Type")]
        public byte? ButtonType { get; set; }
         
        /// <summary>
        /// The Button_Type_CAIRS data.
        /// </summary>
        [Column("Button_Type_CAIRS")]
    	[Unique.Lib.NPoco.Column("Button_Type_CAIRS")]
        public byte? ButtonTypeCAIRS { get; set; }
         
        /// <summary>
        /// The Button_Channel data.
        /// </summary>
        [Column("Button_Channel")]
    	[Unique.Lib.NPoco.Column("Button_Channel")]
        public byte? ButtonChannel { get; set; }
         
        /// <summary>
        /// The Button_Channel_CAIRS data.
        /// </summary>
        [Column("Button_Channel_CAIRS")]
    	[Unique.Lib.NPoco.Column("Button_Channel_CAIRS")]
        public byte? ButtonChannelCAIRS { get; set; }
         
        /// <summary>
        /// The DirectoryLineGUID data.
        /// </summary>
        [Column("DirectoryLineGUID")]
    	[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
        public System.Guid? DirectoryLineGUID { get; set; }
         
        /// <summary>
        /// The DirectoryLineGUID_CAIRS data.
        /// </summary>
        [Column("DirectoryLineGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("DirectoryLineGUID_CAIRS")]
        public System.Guid? DirectoryLineGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The NumberPlanListingGUID data.
        /// </summary>
        [Column("NumberPlanListingGUID")]
    	[Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID { get; set; }
         
        /// <summary>
        /// The NumberPlanListingGUID_CAIRS data.
        /// </summary>
        [Column("NumberPlanListingGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("NumberPlanListingGUID_CAIRS")]
        public System.Guid? NumberPlanListingGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The PrimaryDirectoryLineListingGUID data.
        /// </summary>
        [Column("PrimaryDirectoryLineListingGUID")]
    	[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
        public System.Guid? PrimaryDirectoryLineListingGUID { get; set; }
         
        /// <summary>
        /// The PrimaryDirectoryLineListingGUID_CAIRS data.
        /// </summary>
        [Column("PrimaryDirectoryLineListingGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
        public System.Guid? PrimaryDirectoryLineListingGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The DirLinePropsGUID data.
        /// </summary>
        [Column("DirLinePropsGUID")]
    	[Unique.Lib.NPoco.Column("DirLinePropsGUID")]
        public System.Guid? DirLinePropsGUID { get; set; }
         
        /// <summary>
        /// The DirLinePropsGUID_CAIRS data.
        /// </summary>
        [Column("DirLinePropsGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("DirLinePropsGUID_CAIRS")]
        public System.Guid? DirLinePropsGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Trouble_Priority data.
        /// </summary>
        [Column("Trouble_Priority")]
    	[Unique.Lib.NPoco.Column("Trouble_Priority")]
        public string TroublePriority { get; set; }
         
        /// <summary>
        /// The Trouble_Priority_CAIRS data.
        /// </summary>
        [Column("Trouble_Priority_CAIRS")]
    	[Unique.Lib.NPoco.Column("Trouble_Priority_CAIRS")]
        public string TroublePriorityCAIRS { get; set; }
         
        /// <summary>
        /// The Yearly_Audit_Date data.
        /// </summary>
        [Column("Yearly_Audit_Date")]
    	[Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
        public System.DateTime? YearlyAuditDate { get; set; }
         
        /// <summary>
        /// The Yearly_Audit_Date_CAIRS data.
        /// </summary>
        [Column("Yearly_Audit_Date_CAIRS")]
    	[Unique.Lib.NPoco.Column("Yearly_Audit_Date_CAIRS")]
        public System.DateTime? YearlyAuditDateCAIRS { get; set; }
         
        /// <summary>
        /// The Install_Date data.
        /// </summary>
        [Column("Install_Date")]
    	[Unique.Lib.NPoco.Column("Install_Date")]
        public System.DateTime? InstallDate { get; set; }
         
        /// <summary>
        /// The Install_Date_CAIRS data.
        /// </summary>
        [Column("Install_Date_CAIRS")]
    	[Unique.Lib.NPoco.Column("Install_Date_CAIRS")]
        public System.DateTime? InstallDateCAIRS { get; set; }
         
        /// <summary>
        /// The Personnel data.
        /// </summary>
        [Column("Personnel")]
    	[Unique.Lib.NPoco.Column("Personnel")]
        public string Personnel { get; set; }
         
        /// <summary>
        /// The Personnel_CAIRS data.
        /// </summary>
        [Column("Personnel_CAIRS")]
    	[Unique.Lib.NPoco.Column("Personnel_CAIRS")]
        public string PersonnelCAIRS { get; set; }
         
        /// <summary>
        /// The Job_Description data.
        /// </summary>
        [Column("Job_Description")]
    	[Unique.Lib.NPoco.Column("Job_Description")]
        public string JobDescription { get; set; }
         
        /// <summary>
        /// The Job_Description_CAIRS data.
        /// </summary>
        [Column("Job_Description_CAIRS")]
    	[Unique.Lib.NPoco.Column("Job_Description_CAIRS")]
        public string JobDescriptionCAIRS { get; set; }
         
        /// <summary>
        /// The Office_Symbol data.
        /// </summary>
        [Column("Office_Symbol")]
    	[Unique.Lib.NPoco.Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }
         
        /// <summary>
        /// The Office_Symbol_CAIRS data.
        /// </summary>
        [Column("Office_Symbol_CAIRS")]
    	[Unique.Lib.NPoco.Column("Office_Symbol_CAIRS")]
        public string OfficeSymbolCAIRS { get; set; }
         
        /// <summary>
        /// The Contact_Phone_Number data.
        /// </summary>
        [Column("Contact_Phone_Number")]
    	[Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }
         
        /// <summary>
        /// The Contact_Phone_Number_CAIRS data.
        /// </summary>
        [Column("Contact_Phone_Number_CAIRS")]
    	[Unique.Lib.NPoco.Column("Contact_Phone_Number_CAIRS")]
        public string ContactPhoneNumberCAIRS { get; set; }
         
        /// <summary>
        /// The Key_Word data.
        /// </summary>
        [Column("Key_Word")]
    	[Unique.Lib.NPoco.Column("Key_Word")]
        public string KeyWord { get; set; }
         
        /// <summary>
        /// The Key_Word_CAIRS data.
        /// </summary>
        [Column("Key_Word_CAIRS")]
    	[Unique.Lib.NPoco.Column("Key_Word_CAIRS")]
        public string KeyWordCAIRS { get; set; }
         
        /// <summary>
        /// The Public_Display_Name data.
        /// </summary>
        [Column("Public_Display_Name")]
    	[Unique.Lib.NPoco.Column("Public_Display_Name")]
        public string PublicDisplayName { get; set; }
         
        /// <summary>
        /// The Public_Display_Name_CAIRS data.
        /// </summary>
        [Column("Public_Display_Name_CAIRS")]
    	[Unique.Lib.NPoco.Column("Public_Display_Name_CAIRS")]
        public string PublicDisplayNameCAIRS { get; set; }
         
        /// <summary>
        /// The Private_Display_Name data.
        /// </summary>
        [Column("Private_Display_Name")]
    	[Unique.Lib.NPoco.Column("Private_Display_Name")]
        public string PrivateDisplayName { get; set; }
         
        /// <summary>
        /// The Private_Display_Name_CAIRS data.
        /// </summary>
        [Column("Private_Display_Name_CAIRS")]
    	[Unique.Lib.NPoco.Column("Private_Display_Name_CAIRS")]
        public string PrivateDisplayNameCAIRS { get; set; }
         
        /// <summary>
        /// The Long_Display_Name data.
        /// </summary>
        [Column("Long_Display_Name")]
    	[Unique.Lib.NPoco.Column("Long_Display_Name")]
        public string LongDisplayName { get; set; }
         
        /// <summary>
        /// The Long_Display_Name_CAIRS data.
        /// </summary>
        [Column("Long_Display_Name_CAIRS")]
    	[Unique.Lib.NPoco.Column("Long_Display_Name_CAIRS")]
        public string LongDisplayNameCAIRS { get; set; }
         
        /// <summary>
        /// The Publishing data.
        /// </summary>
        [Column("Publishing")]
    	[Unique.Lib.NPoco.Column("Publishing")]
        public byte? Publishing { get; set; }
         
        /// <summary>
        /// The Publishing_CAIRS data.
        /// </summary>
        [Column("Publishing_CAIRS")]
    	[Unique.Lib.NPoco.Column("Publishing_CAIRS")]
        public byte? PublishingCAIRS { get; set; }
         
        /// <summary>
        /// The Alt_Number data.
        /// </summary>
        [Column("Alt_Number")]
    	[Unique.Lib.NPoco.Column("Alt_Number")]
        public string AltNumber { get; set; }
         
        /// <summary>
        /// The Alt_Number_CAIRS data.
        /// </summary>
        [Column("Alt_Number_CAIRS")]
    	[Unique.Lib.NPoco.Column("Alt_Number_CAIRS")]
        public string AltNumberCAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_1 data.
        /// </summary>
        [Column("Directory_Misc_1")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_1_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_1_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_1_CAIRS")]
        public string DirectoryMisc1CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_2 data.
        /// </summary>
        [Column("Directory_Misc_2")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_2_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_2_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_2_CAIRS")]
        public string DirectoryMisc2CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_3 data.
        /// </summary>
        [Column("Directory_Misc_3")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_3_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_3_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_3_CAIRS")]
        public string DirectoryMisc3CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_4 data.
        /// </summary>
        [Column("Directory_Misc_4")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_4_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_4_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_4_CAIRS")]
        public string DirectoryMisc4CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_5 data.
        /// </summary>
        [Column("Directory_Misc_5")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_5_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_5_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_5_CAIRS")]
        public string DirectoryMisc5CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_6 data.
        /// </summary>
        [Column("Directory_Misc_6")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_6_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_6_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_6_CAIRS")]
        public string DirectoryMisc6CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_7 data.
        /// </summary>
        [Column("Directory_Misc_7")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_7_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_7_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_7_CAIRS")]
        public string DirectoryMisc7CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_8 data.
        /// </summary>
        [Column("Directory_Misc_8")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_8_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_8_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_8_CAIRS")]
        public string DirectoryMisc8CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_9 data.
        /// </summary>
        [Column("Directory_Misc_9")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_9_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_9_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_9_CAIRS")]
        public string DirectoryMisc9CAIRS { get; set; }
         
        /// <summary>
        /// The Directory_Misc_10 data.
        /// </summary>
        [Column("Directory_Misc_10")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }
         
        /// <summary>
        /// The Directory_Misc_10_CAIRS data.
        /// </summary>
        [Column("Directory_Misc_10_CAIRS")]
    	[Unique.Lib.NPoco.Column("Directory_Misc_10_CAIRS")]
        public string DirectoryMisc10CAIRS { get; set; }
         
        /// <summary>
        /// The Call_Appearance_Number data.
        /// </summary>
        [Column("Call_Appearance_Number")]
    	[Unique.Lib.NPoco.Column("Call_Appearance_Number")]
        public byte? CallAppearanceNumber { get; set; }
         
        /// <summary>
        /// The Call_Appearance_Number_CAIRS data.
        /// </summary>
        [Column("Call_Appearance_Number_CAIRS")]
    	[Unique.Lib.NPoco.Column("Call_Appearance_Number_CAIRS")]
        public byte? CallAppearanceNumberCAIRS { get; set; }
         
        /// <summary>
        /// The Active_Or_Suspended data.
        /// </summary>
        [Column("Active_Or_Suspended")]
    	[Unique.Lib.NPoco.Column("Active_Or_Suspended")]
        public byte? ActiveOrSuspended { get; set; }
         
        /// <summary>
        /// The Active_Or_Suspended_CAIRS data.
        /// </summary>
        [Column("Active_Or_Suspended_CAIRS")]
    	[Unique.Lib.NPoco.Column("Active_Or_Suspended_CAIRS")]
        public byte? ActiveOrSuspendedCAIRS { get; set; }
         
        /// <summary>
        /// The DirectoryLinePropertiesGUID data.
        /// </summary>
        [Column("DirectoryLinePropertiesGUID")]
    	[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID")]
        public System.Guid? DirectoryLinePropertiesGUID { get; set; }
         
        /// <summary>
        /// The DirectoryLinePropertiesGUID_CAIRS data.
        /// </summary>
        [Column("DirectoryLinePropertiesGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID_CAIRS")]
        public System.Guid? DirectoryLinePropertiesGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The ClassOfServiceGUID data.
        /// </summary>
        [Column("ClassOfServiceGUID")]
    	[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
        public System.Guid? ClassOfServiceGUID { get; set; }
         
        /// <summary>
        /// The ClassOfServiceGUID_CAIRS data.
        /// </summary>
        [Column("ClassOfServiceGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("ClassOfServiceGUID_CAIRS")]
        public System.Guid? ClassOfServiceGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The ClassOfServiceDataGUID data.
        /// </summary>
        [Column("ClassOfServiceDataGUID")]
    	[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID")]
        public System.Guid? ClassOfServiceDataGUID { get; set; }
         
        /// <summary>
        /// The ClassOfServiceDataGUID_CAIRS data.
        /// </summary>
        [Column("ClassOfServiceDataGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID_CAIRS")]
        public System.Guid? ClassOfServiceDataGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The ClassOfServiceVoiceGUID data.
        /// </summary>
        [Column("ClassOfServiceVoiceGUID")]
    	[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID")]
        public System.Guid? ClassOfServiceVoiceGUID { get; set; }
         
        /// <summary>
        /// The ClassOfServiceVoiceGUID_CAIRS data.
        /// </summary>
        [Column("ClassOfServiceVoiceGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID_CAIRS")]
        public System.Guid? ClassOfServiceVoiceGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The ClassOfRestrictionGUID data.
        /// </summary>
        [Column("ClassOfRestrictionGUID")]
    	[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
        public System.Guid? ClassOfRestrictionGUID { get; set; }
         
        /// <summary>
        /// The ClassOfRestrictionGUID_CAIRS data.
        /// </summary>
        [Column("ClassOfRestrictionGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID_CAIRS")]
        public System.Guid? ClassOfRestrictionGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The ClassOfRestrictionDataGUID data.
        /// </summary>
        [Column("ClassOfRestrictionDataGUID")]
    	[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID")]
        public System.Guid? ClassOfRestrictionDataGUID { get; set; }
         
        /// <summary>
        /// The ClassOfRestrictionDataGUID_CAIRS data.
        /// </summary>
        [Column("ClassOfRestrictionDataGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID_CAIRS")]
        public System.Guid? ClassOfRestrictionDataGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The ClassOfRestrictionVoiceGUID data.
        /// </summary>
        [Column("ClassOfRestrictionVoiceGUID")]
    	[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID")]
        public System.Guid? ClassOfRestrictionVoiceGUID { get; set; }
         
        /// <summary>
        /// The ClassOfRestrictionVoiceGUID_CAIRS data.
        /// </summary>
        [Column("ClassOfRestrictionVoiceGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
        public System.Guid? ClassOfRestrictionVoiceGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The SwitchSpeedDialGroup1GUID data.
        /// </summary>
        [Column("SwitchSpeedDialGroup1GUID")]
    	[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID")]
        public System.Guid? SwitchSpeedDialGroup1GUID { get; set; }
         
        /// <summary>
        /// The SwitchSpeedDialGroup1GUID_CAIRS data.
        /// </summary>
        [Column("SwitchSpeedDialGroup1GUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
        public System.Guid? SwitchSpeedDialGroup1GUIDCAIRS { get; set; }
         
        /// <summary>
        /// The SwitchSpeedDialGroup2GUID data.
        /// </summary>
        [Column("SwitchSpeedDialGroup2GUID")]
    	[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID")]
        public System.Guid? SwitchSpeedDialGroup2GUID { get; set; }
         
        /// <summary>
        /// The SwitchSpeedDialGroup2GUID_CAIRS data.
        /// </summary>
        [Column("SwitchSpeedDialGroup2GUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
        public System.Guid? SwitchSpeedDialGroup2GUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Customer_Group data.
        /// </summary>
        [Column("Customer_Group")]
    	[Unique.Lib.NPoco.Column("Customer_Group")]
        public string CustomerGroup { get; set; }
         
        /// <summary>
        /// The Customer_Group_CAIRS data.
        /// </summary>
        [Column("Customer_Group_CAIRS")]
    	[Unique.Lib.NPoco.Column("Customer_Group_CAIRS")]
        public string CustomerGroupCAIRS { get; set; }
         
        /// <summary>
        /// The Customer_SubGroup data.
        /// </summary>
        [Column("Customer_SubGroup")]
    	[Unique.Lib.NPoco.Column("Customer_SubGroup")]
        public string CustomerSubGroup { get; set; }
         
        /// <summary>
        /// The Customer_SubGroup_CAIRS data.
        /// </summary>
        [Column("Customer_SubGroup_CAIRS")]
    	[Unique.Lib.NPoco.Column("Customer_SubGroup_CAIRS")]
        public string CustomerSubGroupCAIRS { get; set; }
         
        /// <summary>
        /// The CXGRP data.
        /// </summary>
        [Column("CXGRP")]
    	[Unique.Lib.NPoco.Column("CXGRP")]
        public string CXGRP { get; set; }
         
        /// <summary>
        /// The CXGRP_CAIRS data.
        /// </summary>
        [Column("CXGRP_CAIRS")]
    	[Unique.Lib.NPoco.Column("CXGRP_CAIRS")]
        public string CXGRPCAIRS { get; set; }
         
        /// <summary>
        /// The RAX data.
        /// </summary>
        [Column("RAX")]
    	[Unique.Lib.NPoco.Column("RAX")]
        public int? RAX { get; set; }
         
        /// <summary>
        /// The RAX_CAIRS data.
        /// </summary>
        [Column("RAX_CAIRS")]
    	[Unique.Lib.NPoco.Column("RAX_CAIRS")]
        public int? RAXCAIRS { get; set; }
         
        /// <summary>
        /// The Ring_Type data.
        /// </summary>
        [Column("Ring_Type")]
    	[Unique.Lib.NPoco.Column("Ring_Type")]
        public string RingType { get; set; }
         
        /// <summary>
        /// The Ring_Type_CAIRS data.
        /// </summary>
        [Column("Ring_Type_CAIRS")]
    	[Unique.Lib.NPoco.Column("Ring_Type_CAIRS")]
        public string RingTypeCAIRS { get; set; }
         
        /// <summary>
        /// The Password data.
        /// </summary>
        [Column("Password")]
    	[Unique.Lib.NPoco.Column("Password")]
        public string Password { get; set; }
         
        /// <summary>
        /// The Password_CAIRS data.
        /// </summary>
        [Column("Password_CAIRS")]
    	[Unique.Lib.NPoco.Column("Password_CAIRS")]
        public string PasswordCAIRS { get; set; }
         
        /// <summary>
        /// The Profile data.
        /// </summary>
        [Column("Profile")]
    	[Unique.Lib.NPoco.Column("Profile")]
        public string Profile { get; set; }
         
        /// <summary>
        /// The Profile_CAIRS data.
        /// </summary>
        [Column("Profile_CAIRS")]
    	[Unique.Lib.NPoco.Column("Profile_CAIRS")]
        public string ProfileCAIRS { get; set; }
         
        /// <summary>
        /// The FeaturePackageGUID data.
        /// </summary>
        [Column("FeaturePackageGUID")]
    	[Unique.Lib.NPoco.Column("FeaturePackageGUID")]
        public System.Guid? FeaturePackageGUID { get; set; }
         
        /// <summary>
        /// The FeaturePackageGUID_CAIRS data.
        /// </summary>
        [Column("FeaturePackageGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("FeaturePackageGUID_CAIRS")]
        public System.Guid? FeaturePackageGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The ILNATT data.
        /// </summary>
        [Column("ILNATT")]
    	[Unique.Lib.NPoco.Column("ILNATT")]
        public string ILNATT { get; set; }
         
        /// <summary>
        /// The ILNATT_CAIRS data.
        /// </summary>
        [Column("ILNATT_CAIRS")]
    	[Unique.Lib.NPoco.Column("ILNATT_CAIRS")]
        public string ILNATTCAIRS { get; set; }
         
        /// <summary>
        /// The Zone data.
        /// </summary>
        [Column("Zone")]
    	[Unique.Lib.NPoco.Column("Zone")]
        public string Zone { get; set; }
         
        /// <summary>
        /// The Zone_CAIRS data.
        /// </summary>
        [Column("Zone_CAIRS")]
    	[Unique.Lib.NPoco.Column("Zone_CAIRS")]
        public string ZoneCAIRS { get; set; }
         
        /// <summary>
        /// The Key_Dial_Tone_Feature data.
        /// </summary>
        [Column("Key_Dial_Tone_Feature")]
    	[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature")]
        public string KeyDialToneFeature { get; set; }
         
        /// <summary>
        /// The Key_Dial_Tone_Feature_CAIRS data.
        /// </summary>
        [Column("Key_Dial_Tone_Feature_CAIRS")]
    	[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature_CAIRS")]
        public string KeyDialToneFeatureCAIRS { get; set; }
         
        /// <summary>
        /// The COSNameGUID data.
        /// </summary>
        [Column("COSNameGUID")]
    	[Unique.Lib.NPoco.Column("COSNameGUID")]
        public System.Guid? COSNameGUID { get; set; }
         
        /// <summary>
        /// The COSNameGUID_CAIRS data.
        /// </summary>
        [Column("COSNameGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("COSNameGUID_CAIRS")]
        public System.Guid? COSNameGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The CORNameGUID data.
        /// </summary>
        [Column("CORNameGUID")]
    	[Unique.Lib.NPoco.Column("CORNameGUID")]
        public System.Guid? CORNameGUID { get; set; }
         
        /// <summary>
        /// The CORNameGUID_CAIRS data.
        /// </summary>
        [Column("CORNameGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("CORNameGUID_CAIRS")]
        public System.Guid? CORNameGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Hunt data.
        /// </summary>
        [Column("Hunt")]
    	[Unique.Lib.NPoco.Column("Hunt")]
        public string Hunt { get; set; }
         
        /// <summary>
        /// The Hunt_CAIRS data.
        /// </summary>
        [Column("Hunt_CAIRS")]
    	[Unique.Lib.NPoco.Column("Hunt_CAIRS")]
        public string HuntCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_Client_Type data.
        /// </summary>
        [Column("SIP_Client_Type")]
    	[Unique.Lib.NPoco.Column("SIP_Client_Type")]
        public string SIPClientType { get; set; }
         
        /// <summary>
        /// The SIP_Client_Type_CAIRS data.
        /// </summary>
        [Column("SIP_Client_Type_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_Client_Type_CAIRS")]
        public string SIPClientTypeCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_EP_Name data.
        /// </summary>
        [Column("SIP_EP_Name")]
    	[Unique.Lib.NPoco.Column("SIP_EP_Name")]
        public string SIPEPName { get; set; }
         
        /// <summary>
        /// The SIP_EP_Name_CAIRS data.
        /// </summary>
        [Column("SIP_EP_Name_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_EP_Name_CAIRS")]
        public string SIPEPNameCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_VMG_Name data.
        /// </summary>
        [Column("SIP_VMG_Name")]
    	[Unique.Lib.NPoco.Column("SIP_VMG_Name")]
        public string SIPVMGName { get; set; }
         
        /// <summary>
        /// The SIP_VMG_Name_CAIRS data.
        /// </summary>
        [Column("SIP_VMG_Name_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_VMG_Name_CAIRS")]
        public string SIPVMGNameCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_DN data.
        /// </summary>
        [Column("SIP_DN")]
    	[Unique.Lib.NPoco.Column("SIP_DN")]
        public string SIPDN { get; set; }
         
        /// <summary>
        /// The SIP_DN_CAIRS data.
        /// </summary>
        [Column("SIP_DN_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_DN_CAIRS")]
        public string SIPDNCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_Time_Zone data.
        /// </summary>
        [Column("SIP_Time_Zone")]
    	[Unique.Lib.NPoco.Column("SIP_Time_Zone")]
        public string SIPTimeZone { get; set; }
         
        /// <summary>
        /// The SIP_Time_Zone_CAIRS data.
        /// </summary>
        [Column("SIP_Time_Zone_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_Time_Zone_CAIRS")]
        public string SIPTimeZoneCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_Location data.
        /// </summary>
        [Column("SIP_Location")]
    	[Unique.Lib.NPoco.Column("SIP_Location")]
        public string SIPLocation { get; set; }
         
        /// <summary>
        /// The SIP_Location_CAIRS data.
        /// </summary>
        [Column("SIP_Location_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_Location_CAIRS")]
        public string SIPLocationCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_Package data.
        /// </summary>
        [Column("SIP_Package")]
    	[Unique.Lib.NPoco.Column("SIP_Package")]
        public string SIPPackage { get; set; }
         
        /// <summary>
        /// The SIP_Package_CAIRS data.
        /// </summary>
        [Column("SIP_Package_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_Package_CAIRS")]
        public string SIPPackageCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_URI data.
        /// </summary>
        [Column("SIP_URI")]
    	[Unique.Lib.NPoco.Column("SIP_URI")]
        public string SIPURI { get; set; }
         
        /// <summary>
        /// The SIP_URI_CAIRS data.
        /// </summary>
        [Column("SIP_URI_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_URI_CAIRS")]
        public string SIPURICAIRS { get; set; }
         
        /// <summary>
        /// The SIP_Sub_Domain data.
        /// </summary>
        [Column("SIP_Sub_Domain")]
    	[Unique.Lib.NPoco.Column("SIP_Sub_Domain")]
        public string SIPSubDomain { get; set; }
         
        /// <summary>
        /// The SIP_Sub_Domain_CAIRS data.
        /// </summary>
        [Column("SIP_Sub_Domain_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_Sub_Domain_CAIRS")]
        public string SIPSubDomainCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_Group_DN data.
        /// </summary>
        [Column("SIP_Group_DN")]
    	[Unique.Lib.NPoco.Column("SIP_Group_DN")]
        public string SIPGroupDN { get; set; }
         
        /// <summary>
        /// The SIP_Group_DN_CAIRS data.
        /// </summary>
        [Column("SIP_Group_DN_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_Group_DN_CAIRS")]
        public string SIPGroupDNCAIRS { get; set; }
         
        /// <summary>
        /// The SIP_Group_Type data.
        /// </summary>
        [Column("SIP_Group_Type")]
    	[Unique.Lib.NPoco.Column("SIP_Group_Type")]
        public string SIPGroupType { get; set; }
         
        /// <summary>
        /// The SIP_Group_Type_CAIRS data.
        /// </summary>
        [Column("SIP_Group_Type_CAIRS")]
    	[Unique.Lib.NPoco.Column("SIP_Group_Type_CAIRS")]
        public string SIPGroupTypeCAIRS { get; set; }
         
        /// <summary>
        /// The CICM_User data.
        /// </summary>
        [Column("CICM_User")]
    	[Unique.Lib.NPoco.Column("CICM_User")]
        public string CICMUser { get; set; }
         
        /// <summary>
        /// The CICM_User_CAIRS data.
        /// </summary>
        [Column("CICM_User_CAIRS")]
    	[Unique.Lib.NPoco.Column("CICM_User_CAIRS")]
        public string CICMUserCAIRS { get; set; }
         
        /// <summary>
        /// The Enterprise data.
        /// </summary>
        [Column("Enterprise")]
    	[Unique.Lib.NPoco.Column("Enterprise")]
        public string Enterprise { get; set; }
         
        /// <summary>
        /// The Enterprise_CAIRS data.
        /// </summary>
        [Column("Enterprise_CAIRS")]
    	[Unique.Lib.NPoco.Column("Enterprise_CAIRS")]
        public string EnterpriseCAIRS { get; set; }
         
        /// <summary>
        /// The LineClassCodeGUID data.
        /// </summary>
        [Column("LineClassCodeGUID")]
    	[Unique.Lib.NPoco.Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID { get; set; }
         
        /// <summary>
        /// The LineClassCodeGUID_CAIRS data.
        /// </summary>
        [Column("LineClassCodeGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("LineClassCodeGUID_CAIRS")]
        public System.Guid? LineClassCodeGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The DataLineClassCodeGUID data.
        /// </summary>
        [Column("DataLineClassCodeGUID")]
    	[Unique.Lib.NPoco.Column("DataLineClassCodeGUID")]
        public System.Guid? DataLineClassCodeGUID { get; set; }
         
        /// <summary>
        /// The DataLineClassCodeGUID_CAIRS data.
        /// </summary>
        [Column("DataLineClassCodeGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("DataLineClassCodeGUID_CAIRS")]
        public System.Guid? DataLineClassCodeGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Switch_Hunt_Group data.
        /// </summary>
        [Column("Switch_Hunt_Group")]
    	[Unique.Lib.NPoco.Column("Switch_Hunt_Group")]
        public string SwitchHuntGroup { get; set; }
         
        /// <summary>
        /// The Switch_Hunt_Group_CAIRS data.
        /// </summary>
        [Column("Switch_Hunt_Group_CAIRS")]
    	[Unique.Lib.NPoco.Column("Switch_Hunt_Group_CAIRS")]
        public string SwitchHuntGroupCAIRS { get; set; }
         
        /// <summary>
        /// The LHK data.
        /// </summary>
        [Column("LHK")]
    	[Unique.Lib.NPoco.Column("LHK")]
        public string LHK { get; set; }
         
        /// <summary>
        /// The LHK_CAIRS data.
        /// </summary>
        [Column("LHK_CAIRS")]
    	[Unique.Lib.NPoco.Column("LHK_CAIRS")]
        public string LHKCAIRS { get; set; }
         
        /// <summary>
        /// The FDN data.
        /// </summary>
        [Column("FDN")]
    	[Unique.Lib.NPoco.Column("FDN")]
        public string FDN { get; set; }
         
        /// <summary>
        /// The FDN_CAIRS data.
        /// </summary>
        [Column("FDN_CAIRS")]
    	[Unique.Lib.NPoco.Column("FDN_CAIRS")]
        public string FDNCAIRS { get; set; }
         
        /// <summary>
        /// The DES data.
        /// </summary>
        [Column("DES")]
    	[Unique.Lib.NPoco.Column("DES")]
        public string DES { get; set; }
         
        /// <summary>
        /// The DES_CAIRS data.
        /// </summary>
        [Column("DES_CAIRS")]
    	[Unique.Lib.NPoco.Column("DES_CAIRS")]
        public string DESCAIRS { get; set; }
         
        /// <summary>
        /// The LNRS data.
        /// </summary>
        [Column("LNRS")]
    	[Unique.Lib.NPoco.Column("LNRS")]
        public string LNRS { get; set; }
         
        /// <summary>
        /// The LNRS_CAIRS data.
        /// </summary>
        [Column("LNRS_CAIRS")]
    	[Unique.Lib.NPoco.Column("LNRS_CAIRS")]
        public string LNRSCAIRS { get; set; }
         
        /// <summary>
        /// The LPK data.
        /// </summary>
        [Column("LPK")]
    	[Unique.Lib.NPoco.Column("LPK")]
        public string LPK { get; set; }
         
        /// <summary>
        /// The LPK_CAIRS data.
        /// </summary>
        [Column("LPK_CAIRS")]
    	[Unique.Lib.NPoco.Column("LPK_CAIRS")]
        public string LPKCAIRS { get; set; }
         
        /// <summary>
        /// The RCO data.
        /// </summary>
        [Column("RCO")]
    	[Unique.Lib.NPoco.Column("RCO")]
        public byte? RCO { get; set; }
         
        /// <summary>
        /// The RCO_CAIRS data.
        /// </summary>
        [Column("RCO_CAIRS")]
    	[Unique.Lib.NPoco.Column("RCO_CAIRS")]
        public byte? RCOCAIRS { get; set; }
         
        /// <summary>
        /// The AST data.
        /// </summary>
        [Column("AST")]
    	[Unique.Lib.NPoco.Column("AST")]
        public string AST { get; set; }
         
        /// <summary>
        /// The AST_CAIRS data.
        /// </summary>
        [Column("AST_CAIRS")]
    	[Unique.Lib.NPoco.Column("AST_CAIRS")]
        public string ASTCAIRS { get; set; }
         
        /// <summary>
        /// The IAPG data.
        /// </summary>
        [Column("IAPG")]
    	[Unique.Lib.NPoco.Column("IAPG")]
        public byte? IAPG { get; set; }
         
        /// <summary>
        /// The IAPG_CAIRS data.
        /// </summary>
        [Column("IAPG_CAIRS")]
    	[Unique.Lib.NPoco.Column("IAPG_CAIRS")]
        public byte? IAPGCAIRS { get; set; }
         
        /// <summary>
        /// The VoiceMail data.
        /// </summary>
        [Column("VoiceMail")]
    	[Unique.Lib.NPoco.Column("VoiceMail")]
        public string VoiceMail { get; set; }
         
        /// <summary>
        /// The VoiceMail_CAIRS data.
        /// </summary>
        [Column("VoiceMail_CAIRS")]
    	[Unique.Lib.NPoco.Column("VoiceMail_CAIRS")]
        public string VoiceMailCAIRS { get; set; }
         
        /// <summary>
        /// The CallPickUpGroupMemberGUID data.
        /// </summary>
        [Column("CallPickUpGroupMemberGUID")]
    	[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID")]
        public System.Guid? CallPickUpGroupMemberGUID { get; set; }
         
        /// <summary>
        /// The CallPickUpGroupMemberGUID_CAIRS data.
        /// </summary>
        [Column("CallPickUpGroupMemberGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
        public System.Guid? CallPickUpGroupMemberGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The CallPickUpGroupGUID data.
        /// </summary>
        [Column("CallPickUpGroupGUID")]
    	[Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
        public System.Guid? CallPickUpGroupGUID { get; set; }
         
        /// <summary>
        /// The CallPickUpGroupGUID_CAIRS data.
        /// </summary>
        [Column("CallPickUpGroupGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("CallPickUpGroupGUID_CAIRS")]
        public System.Guid? CallPickUpGroupGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The CPU_Options data.
        /// </summary>
        [Column("CPU_Options")]
    	[Unique.Lib.NPoco.Column("CPU_Options")]
        public string CPUOptions { get; set; }
         
        /// <summary>
        /// The CPU_Options_CAIRS data.
        /// </summary>
        [Column("CPU_Options_CAIRS")]
    	[Unique.Lib.NPoco.Column("CPU_Options_CAIRS")]
        public string CPUOptionsCAIRS { get; set; }
         
        /// <summary>
        /// The IntercomGroupMemberGUID data.
        /// </summary>
        [Column("IntercomGroupMemberGUID")]
    	[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID")]
        public System.Guid? IntercomGroupMemberGUID { get; set; }
         
        /// <summary>
        /// The IntercomGroupMemberGUID_CAIRS data.
        /// </summary>
        [Column("IntercomGroupMemberGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID_CAIRS")]
        public System.Guid? IntercomGroupMemberGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The IntercomGroupGUID data.
        /// </summary>
        [Column("IntercomGroupGUID")]
    	[Unique.Lib.NPoco.Column("IntercomGroupGUID")]
        public System.Guid? IntercomGroupGUID { get; set; }
         
        /// <summary>
        /// The IntercomGroupGUID_CAIRS data.
        /// </summary>
        [Column("IntercomGroupGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("IntercomGroupGUID_CAIRS")]
        public System.Guid? IntercomGroupGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Intercom_Address data.
        /// </summary>
        [Column("Intercom_Address")]
    	[Unique.Lib.NPoco.Column("Intercom_Address")]
        public string IntercomAddress { get; set; }
         
        /// <summary>
        /// The Intercom_Address_CAIRS data.
        /// </summary>
        [Column("Intercom_Address_CAIRS")]
    	[Unique.Lib.NPoco.Column("Intercom_Address_CAIRS")]
        public string IntercomAddressCAIRS { get; set; }
         
        /// <summary>
        /// The AcdGroupGUID data.
        /// </summary>
        [Column("AcdGroupGUID")]
    	[Unique.Lib.NPoco.Column("AcdGroupGUID")]
        public System.Guid? AcdGroupGUID { get; set; }
         
        /// <summary>
        /// The AcdGroupGUID_CAIRS data.
        /// </summary>
        [Column("AcdGroupGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("AcdGroupGUID_CAIRS")]
        public System.Guid? AcdGroupGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Options data.
        /// </summary>
        [Column("Options")]
    	[Unique.Lib.NPoco.Column("Options")]
        public string Options { get; set; }
         
        /// <summary>
        /// The Options_CAIRS data.
        /// </summary>
        [Column("Options_CAIRS")]
    	[Unique.Lib.NPoco.Column("Options_CAIRS")]
        public string OptionsCAIRS { get; set; }
         
        /// <summary>
        /// The LCC data.
        /// </summary>
        [Column("LCC")]
    	[Unique.Lib.NPoco.Column("LCC")]
        public string LCC { get; set; }
         
        /// <summary>
        /// The LCC_CAIRS data.
        /// </summary>
        [Column("LCC_CAIRS")]
    	[Unique.Lib.NPoco.Column("LCC_CAIRS")]
        public string LCCCAIRS { get; set; }
         
        /// <summary>
        /// The Expansion_Module data.
        /// </summary>
        [Column("Expansion_Module")]
    	[Unique.Lib.NPoco.Column("Expansion_Module")]
        public System.Guid? ExpansionModule { get; set; }
         
        /// <summary>
        /// The Expansion_Module_CAIRS data.
        /// </summary>
        [Column("Expansion_Module_CAIRS")]
    	[Unique.Lib.NPoco.Column("Expansion_Module_CAIRS")]
        public System.Guid? ExpansionModuleCAIRS { get; set; }
         
        /// <summary>
        /// The Expansion_Module_Count data.
        /// </summary>
        [Column("Expansion_Module_Count")]
    	[Unique.Lib.NPoco.Column("Expansion_Module_Count")]
        public int? ExpansionModuleCount { get; set; }
         
        /// <summary>
        /// The Expansion_Module_Count_CAIRS data.
        /// </summary>
        [Column("Expansion_Module_Count_CAIRS")]
    	[Unique.Lib.NPoco.Column("Expansion_Module_Count_CAIRS")]
        public int? ExpansionModuleCountCAIRS { get; set; }
         
        /// <summary>
        /// The BuildingGUID data.
        /// </summary>
        [Column("BuildingGUID")]
    	[Unique.Lib.NPoco.Column("BuildingGUID")]
        public System.Guid? BuildingGUID { get; set; }
         
        /// <summary>
        /// The BuildingGUID_CAIRS data.
        /// </summary>
        [Column("BuildingGUID_CAIRS")]
    	[Unique.Lib.NPoco.Column("BuildingGUID_CAIRS")]
        public System.Guid? BuildingGUIDCAIRS { get; set; }
         
        /// <summary>
        /// The Floor data.
        /// </summary>
        [Column("Floor")]
    	[Unique.Lib.NPoco.Column("Floor")]
        public string Floor { get; set; }
         
        /// <summary>
        /// The Floor_CAIRS data.
        /// </summary>
        [Column("Floor_CAIRS")]
    	[Unique.Lib.NPoco.Column("Floor_CAIRS")]
        public string FloorCAIRS { get; set; }
         
        /// <summary>
        /// The Room data.
        /// </summary>
        [Column("Room")]
    	[Unique.Lib.NPoco.Column("Room")]
        public string Room { get; set; }
         
        /// <summary>
        /// The Room_CAIRS data.
        /// </summary>
        [Column("Room_CAIRS")]
    	[Unique.Lib.NPoco.Column("Room_CAIRS")]
        public string RoomCAIRS { get; set; }
         
        /// <summary>
        /// The Jack data.
        /// </summary>
        [Column("Jack")]
    	[Unique.Lib.NPoco.Column("Jack")]
        public string Jack { get; set; }
         
        /// <summary>
        /// The Jack_CAIRS data.
        /// </summary>
        [Column("Jack_CAIRS")]
    	[Unique.Lib.NPoco.Column("Jack_CAIRS")]
        public string JackCAIRS { get; set; }
         
        /// <summary>
        /// The Connectivity_Misc_1 data.
        /// </summary>
        [Column("Connectivity_Misc_1")]
    	[Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
        public string ConnectivityMisc1 { get; set; }
         
        /// <summary>
        /// The Connectivity_Misc_1_CAIRS data.
        /// </summary>
        [Column("Connectivity_Misc_1_CAIRS")]
    	[Unique.Lib.NPoco.Column("Connectivity_Misc_1_CAIRS")]
        public string ConnectivityMisc1CAIRS { get; set; }
         
        /// <summary>
        /// The Connectivity_Misc_2 data.
        /// </summary>
        [Column("Connectivity_Misc_2")]
    	[Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
        public string ConnectivityMisc2 { get; set; }
         
        /// <summary>
        /// The Connectivity_Misc_2_CAIRS data.
        /// </summary>
        [Column("Connectivity_Misc_2_CAIRS")]
    	[Unique.Lib.NPoco.Column("Connectivity_Misc_2_CAIRS")]
        public string ConnectivityMisc2CAIRS { get; set; }
         
        /// <summary>
        /// The Connectivity_Misc_3 data.
        /// </summary>
        [Column("Connectivity_Misc_3")]
    	[Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
        public string ConnectivityMisc3 { get; set; }
         
        /// <summary>
        /// The Connectivity_Misc_3_CAIRS data.
        /// </summary>
        [Column("Connectivity_Misc_3_CAIRS")]
    	[Unique.Lib.NPoco.Column("Connectivity_Misc_3_CAIRS")]
        public string ConnectivityMisc3CAIRS { get; set; }
         
        /// <summary>
        /// The BFTN data.
        /// </summary>
        [Column("BFTN")]
    	[Unique.Lib.NPoco.Column("BFTN")]
        public string BFTN { get; set; }
         
        /// <summary>
        /// The BFTN_CAIRS data.
        /// </summary>
        [Column("BFTN_CAIRS")]
    	[Unique.Lib.NPoco.Column("BFTN_CAIRS")]
        public string BFTNCAIRS { get; set; }
         
        /// <summary>
        /// The Channel data.
        /// </summary>
        [Column("Channel")]
    	[Unique.Lib.NPoco.Column("Channel")]
        public string Channel { get; set; }
         
        /// <summary>
        /// The Channel_CAIRS data.
        /// </summary>
        [Column("Channel_CAIRS")]
    	[Unique.Lib.NPoco.Column("Channel_CAIRS")]
        public string ChannelCAIRS { get; set; }
         
        /// <summary>
        /// The PrimaryExtension data.
        /// </summary>
        [Column("PrimaryExtension")]
    	[Unique.Lib.NPoco.Column("PrimaryExtension")]
        public string PrimaryExtension { get; set; }
         
        /// <summary>
        /// The PrimaryExtension_CAIRS data.
        /// </summary>
        [Column("PrimaryExtension_CAIRS")]
    	[Unique.Lib.NPoco.Column("PrimaryExtension_CAIRS")]
        public string PrimaryExtensionCAIRS { get; set; }
        
        #region Public Methods
        
        /// <summary>
        /// Is used to create a new copy of an entity.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow copy made with MemberwiseClone. Every property here is a value type (Guid,
            // byte, int, bool, DateTime or their nullable forms) or a string. Strings cannot be
            // changed in place, so reassigning any property on the copy leaves the original
            // untouched, and the reverse also holds.
            return (DTOBasic)this.MemberwiseClone();
        }
        
        #endregion
        
    }
    
    
}
