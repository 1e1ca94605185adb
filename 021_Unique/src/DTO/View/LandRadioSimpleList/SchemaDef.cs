/*
 * Lists the LandRadioSimpleList view's name and its columns as const strings. Because they are
 * const, the values are compiled into every assembly that references them, so renaming a column
 * means rebuilding those assemblies as well as editing this class. The same names appear again in
 * SchemaName.cs, as the Fn method literals and in the DTOBasic Column attributes, and all three
 * copies must agree.
 */
namespace Unique.DTO.View.LandRadioSimpleList
{
    public class SchemaDef
    {

        public const string TableOrViewName = "LandRadioSimpleList";
        /// <summary>
        /// Constant names drop the underscores that the column names keep: FdBuildingName holds
        /// "Building_Name". FdSiteGUID and FdGUID hold column text that has no underscores to drop.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";
        public const string FdBuildingName = "Building_Name";
        public const string FdRadioType = "Radio_Type";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdGUID = "GUID";
        public const string FdRadioSerialNumber = "Radio_Serial_Number";
        public const string FdRadioPartNumber = "Radio_Part_Number";
        public const string FdRadioFrequency = "Radio_Frequency";
        public const string FdRadioTypeGUID = "RadioTypeGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdAlternateLocation = "Alternate_Location";
        public const string FdRoom = "Room";
        public const string FdCage = "Cage";
        public const string FdCondition = "Condition";
        public const string FdCommodityCode = "Commodity_Code";
        public const string FdDoDAAC = "DoDAAC";
        public const string FdDra = "Dra";
        public const string FdRadioManufacturer = "Radio_Manufacturer";
        public const string FdRadioModelNumber = "Radio_Model_Number";
        public const string FdRadioModelDescription = "Radio_Model_Description";
        public const string FdAssetType = "Asset_Type";
        public const string FdRadioUserName = "Radio_User_Name";
        public const string FdRadioUserPhone = "Radio_User_Phone";
        public const string FdRadioUserEmail = "Radio_User_Email";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdRadioMemo = "Radio_Memo";
        public const string FdRadioNetwork = "Radio_Network";
        public const string FdRadioTransmit = "Radio_Transmit";
        public const string FdRadioReceive = "Radio_Receive";
        public const string FdPWCSEquipmentType = "PWCS_Equipment_Type";
        public const string FdTrunkCapable = "Trunk_Capable";
        public const string FdClassificationCode = "Classification_Code";
        public const string FdRadioVehicle = "Radio_Vehicle";
        /// <summary>
        /// The five Radio_Misc columns are numbered 1 to 5. The column name puts the digit after an
        /// underscore, while the constant name appends it directly; for example, FdRadioMisc3 holds
        /// "Radio_Misc_3".
        /// </summary>
        public const string FdRadioMisc1 = "Radio_Misc_1";
        public const string FdRadioMisc2 = "Radio_Misc_2";
        public const string FdRadioMisc3 = "Radio_Misc_3";
        public const string FdRadioMisc4 = "Radio_Misc_4";
        public const string FdRadioMisc5 = "Radio_Misc_5";
       

    }
}
