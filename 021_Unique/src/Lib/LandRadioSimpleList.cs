/*
 * Names the LandRadioSimpleList source and its 40 columns. The first six are SiteGUID, Site,
 * Building_Name, Radio_Type, Organization_Name and Organization_Path, none of which are in
 * LandRadio. The remaining 34 are LandRadio's columns, with the same names in the same order.
 * Fields holds all 40 in order, and Field repeats each as a constant.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LandRadioSimpleList
            {
                /// <summary>
                /// Because of the six leading columns, a LandRadio column at index i is at index i
                /// + 6 here. For example, GUID moves from 0 to 6, and Radio_Misc_5 moves from 33 to
                /// 39. Code that maps between the two classes by position has to apply that offset;
                /// mapping by name needs none.
                /// </summary>
                public static readonly string[] Fields = { "SiteGUID", "Site", "Building_Name", "Radio_Type", "Organization_Name", "Organization_Path", "GUID", "Radio_Serial_Number", "Radio_Part_Number", "Radio_Frequency", "RadioTypeGUID", "BuildingGUID", "Alternate_Location", "Room", "Cage", "Condition", "Commodity_Code", "DoDAAC", "Dra", "Radio_Manufacturer", "Radio_Model_Number", "Radio_Model_Description", "Asset_Type", "Radio_User_Name", "Radio_User_Phone", "Radio_User_Email", "OrganizationGUID", "Radio_Memo", "Radio_Network", "Radio_Transmit", "Radio_Receive", "PWCS_Equipment_Type", "Trunk_Capable", "Classification_Code", "Radio_Vehicle", "Radio_Misc_1", "Radio_Misc_2", "Radio_Misc_3", "Radio_Misc_4", "Radio_Misc_5"
                            };
                public const string TableName = "LandRadioSimpleList";
                public static class Field
                {
                    /// <summary>
                    /// SiteGUID and Site have no counterpart among LandRadio's columns.
                    /// </summary>
                    public const string SiteGUID = "SiteGUID";
                    public const string Site = "Site";
                    /// <summary>
                    /// Building_Name, Radio_Type and Organization_Name sit alongside the GUID
                    /// columns BuildingGUID, RadioTypeGUID and OrganizationGUID, so both a GUID
                    /// column and a name column exist for each. Radio_Type is also the column name
                    /// used by LandRadioType.
                    /// </summary>
                    public const string Building_Name = "Building_Name";
                    public const string Radio_Type = "Radio_Type";
                    public const string Organization_Name = "Organization_Name";
                    public const string Organization_Path = "Organization_Path";
                    /// <summary>
                    /// From here to Radio_Misc_5 the constants repeat LandRadio.Field with equal
                    /// string values, so either class's constant yields the same column name.
                    /// </summary>
                    public const string GUID = "GUID";
                    public const string Radio_Serial_Number = "Radio_Serial_Number";
                    public const string Radio_Part_Number = "Radio_Part_Number";
                    public const string Radio_Frequency = "Radio_Frequency";
                    public const string RadioTypeGUID = "RadioTypeGUID";
                    public const string BuildingGUID = "BuildingGUID";
                    public const string Alternate_Location = "Alternate_Location";
                    public const string Room = "Room";
                    public const string Cage = "Cage";
                    public const string Condition = "Condition";
                    public const string Commodity_Code = "Commodity_Code";
                    public const string DoDAAC = "DoDAAC";
                    public const string Dra = "Dra";
                    public const string Radio_Manufacturer = "Radio_Manufacturer";
                    public const string Radio_Model_Number = "Radio_Model_Number";
                    public const string Radio_Model_Description = "Radio_Model_Description";
                    public const string Asset_Type = "Asset_Type";
                    public const string Radio_User_Name = "Radio_User_Name";
                    public const string Radio_User_Phone = "Radio_User_Phone";
                    public const string Radio_User_Email = "Radio_User_Email";
                    public const string OrganizationGUID = "OrganizationGUID";
                    public const string Radio_Memo = "Radio_Memo";
                    public const string Radio_Network = "Radio_Network";
                    public const string Radio_Transmit = "Radio_Transmit";
                    public const string Radio_Receive = "Radio_Receive";
                    public const string PWCS_Equipment_Type = "PWCS_Equipment_Type";
                    public const string Trunk_Capable = "Trunk_Capable";
                    public const string Classification_Code = "Classification_Code";
                    public const string Radio_Vehicle = "Radio_Vehicle";
                    public const string Radio_Misc_1 = "Radio_Misc_1";
                    public const string Radio_Misc_2 = "Radio_Misc_2";
                    public const string Radio_Misc_3 = "Radio_Misc_3";
                    public const string Radio_Misc_4 = "Radio_Misc_4";
                    public const string Radio_Misc_5 = "Radio_Misc_5";

                }
            }
        }
    }
}
