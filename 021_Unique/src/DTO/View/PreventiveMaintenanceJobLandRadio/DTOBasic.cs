/*
 * Maps one row of the land radio view to an object for two attribute-driven mappers: the
 * unqualified TableOrView and Column attributes, and the TableName, ExplicitColumns and Column
 * attributes from Unique.Lib.NPoco. Unlike the hardware DTO, the view and column names are written
 * as string literals inside each attribute. Every name therefore appears twice, and a rename has
 * to change both copies. Apart from the two Guid keys, every mapped property is a string. Copy
 * returns a separate instance.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobLandRadio {
    using System;
    using Unique.Utilities.DTO.Reflection;
    using System.Data.SqlClient;
    using Unique.CoreBase.DTO;
    
    [Serializable]
    [TableOrView("PreventiveMaintenanceJobLandRadio")]
    [Unique.Lib.NPoco.TableName("PreventiveMaintenanceJobLandRadio")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic :  IDTOBase, GUIDField {
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID {get;set;}

        [Column("PreventiveMaintenanceJobGUID")]
        [Unique.Lib.NPoco.Column("PreventiveMaintenanceJobGUID")]
        public System.Guid PreventiveMaintenanceJobGUID {get;set;}

        /// <summary>
        /// Column names here mix styles: "Organization_Name" uses underscores while "RadioType"
        /// does not. Each literal must match the view exactly, and the property name is no guide to
        /// it.
        /// </summary>
        [Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName {get;set;}

        [Column("RadioType")]
        [Unique.Lib.NPoco.Column("RadioType")]
        public string RadioType {get;set;}

        [Column("Building")]
        [Unique.Lib.NPoco.Column("Building")]
        public string Building {get;set;}

        [Column("Alternate_Location")]
        [Unique.Lib.NPoco.Column("Alternate_Location")]
        public string AlternateLocation {get;set;}

        [Column("Asset_Type")]
        [Unique.Lib.NPoco.Column("Asset_Type")]
        public string AssetType {get;set;}

        [Column("Cage")]
        [Unique.Lib.NPoco.Column("Cage")]
        public string Cage {get;set;}

        [Column("Classification_Code")]
        [Unique.Lib.NPoco.Column("Classification_Code")]
        public string ClassificationCode {get;set;}

        [Column("Commodity_Code")]
        [Unique.Lib.NPoco.Column("Commodity_Code")]
        public string CommodityCode {get;set;}

        [Column("Condition")]
        [Unique.Lib.NPoco.Column("Condition")]
        public string Condition {get;set;}

        /// <summary>
        /// DoDAAC keeps the same spelling in the column and the property, unlike the underscored
        /// columns, whose properties drop the underscores.
        /// </summary>
        [Column("DoDAAC")]
        [Unique.Lib.NPoco.Column("DoDAAC")]
        public string DoDAAC {get;set;}

        [Column("Dra")]
        [Unique.Lib.NPoco.Column("Dra")]
        public string Dra {get;set;}

        [Column("PWCS_Equipment_Type")]
        [Unique.Lib.NPoco.Column("PWCS_Equipment_Type")]
        public string PWCSEquipmentType {get;set;}

        /// <summary>
        /// This property is typed as string, so the class does no numeric handling of the
        /// frequency.
        /// </summary>
        [Column("Radio_Frequency")]
        [Unique.Lib.NPoco.Column("Radio_Frequency")]
        public string RadioFrequency {get;set;}

        [Column("Radio_Manufacturer")]
        [Unique.Lib.NPoco.Column("Radio_Manufacturer")]
        public string RadioManufacturer {get;set;}

        [Column("Radio_Memo")]
        [Unique.Lib.NPoco.Column("Radio_Memo")]
        public string RadioMemo {get;set;}

        [Column("Radio_Misc_1")]
        [Unique.Lib.NPoco.Column("Radio_Misc_1")]
        public string RadioMisc1 {get;set;}

        [Column("Radio_Misc_2")]
        [Unique.Lib.NPoco.Column("Radio_Misc_2")]
        public string RadioMisc2 {get;set;}

        [Column("Radio_Misc_3")]
        [Unique.Lib.NPoco.Column("Radio_Misc_3")]
        public string RadioMisc3 {get;set;}

        [Column("Radio_Misc_4")]
        [Unique.Lib.NPoco.Column("Radio_Misc_4")]
        public string RadioMisc4 {get;set;}

        [Column("Radio_Misc_5")]
        [Unique.Lib.NPoco.Column("Radio_Misc_5")]
        public string RadioMisc5 {get;set;}

        [Column("Radio_Model_Description")]
        [Unique.Lib.NPoco.Column("Radio_Model_Description")]
        public string RadioModelDescription {get;set;}

        [Column("Radio_Model_Number")]
        [Unique.Lib.NPoco.Column("Radio_Model_Number")]
        public string RadioModelNumber {get;set;}

        [Column("Radio_Network")]
        [Unique.Lib.NPoco.Column("Radio_Network")]
        public string RadioNetwork {get;set;}

        [Column("Radio_Serial_Number")]
        [Unique.Lib.NPoco.Column("Radio_Serial_Number")]
        public string RadioSerialNumber {get;set;}

        [Column("Radio_Transmit")]
        [Unique.Lib.NPoco.Column("Radio_Transmit")]
        public string RadioTransmit {get;set;}

        [Column("Radio_User_Name")]
        [Unique.Lib.NPoco.Column("Radio_User_Name")]
        public string RadioUserName {get;set;}

        [Column("Radio_User_Phone")]
        [Unique.Lib.NPoco.Column("Radio_User_Phone")]
        public string RadioUserPhone {get;set;}

        [Column("Radio_Vehicle")]
        [Unique.Lib.NPoco.Column("Radio_Vehicle")]
        public string RadioVehicle {get;set;}

        [Column("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public string Room {get;set;}

        /// <summary>
        /// This property is also a string rather than a bool, so it carries whatever text the view
        /// supplies.
        /// </summary>
        [Column("Trunk_Capable")]
        [Unique.Lib.NPoco.Column("Trunk_Capable")]
        public string TrunkCapable {get;set;}

    
        
        /// <summary>
        /// A shallow MemberwiseClone is enough because each property is a Guid or an immutable
        /// string, so changing the copy leaves the source as it was.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }

    }
}
