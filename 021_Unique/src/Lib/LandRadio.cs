/*
 * Names the LandRadio table and its 34 columns describing a radio. They cover identifiers, type
 * and location keys, asset and classification codes, user contact details, network settings and
 * five spare Radio_Misc columns. Fields holds the names in column order, and Field repeats each as
 * a constant. LandRadioSimpleList reuses all 34 names, in the same order, after six leading
 * columns of its own.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LandRadio
            {
                /// <summary>
                /// Being static readonly fixes only the array reference: its elements can still be
                /// assigned. The single array is shared by all code that reads it, so treat its
                /// contents as read-only.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "Radio_Serial_Number", "Radio_Part_Number", "Radio_Frequency", "RadioTypeGUID", "BuildingGUID", "Alternate_Location", "Room", "Cage", "Condition", "Commodity_Code", "DoDAAC", "Dra", "Radio_Manufacturer", "Radio_Model_Number", "Radio_Model_Description", "Asset_Type", "Radio_User_Name", "Radio_User_Phone", "Radio_User_Email", "OrganizationGUID", "Radio_Memo", "Radio_Network", "Radio_Transmit", "Radio_Receive", "PWCS_Equipment_Type", "Trunk_Capable", "Classification_Code", "Radio_Vehicle", "Radio_Misc_1", "Radio_Misc_2", "Radio_Misc_3", "Radio_Misc_4", "Radio_Misc_5"
                            };
                public const string TableName = "LandRadio";
                public static class Field
                {
                    /// <summary>
                    /// GUID is the first column. RadioTypeGUID, BuildingGUID and OrganizationGUID
                    /// appear later as separate GUID columns.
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
                    /// <summary>
                    /// DoDAAC and Dra keep their exact spelling and case, because each constant's
                    /// value is the column name itself.
                    /// </summary>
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
                    /// <summary>
                    /// Radio_Misc_1 to Radio_Misc_5 sit at indexes 29 to 33 of Fields, so
                    /// Radio_Misc_n is Fields[28 + n].
                    /// </summary>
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
