/*
 * Holds the Warehouse table name and its twenty column names as strings, in the Fields array and
 * again as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class Warehouse
    {
        public const string TableName = "Warehouse";

        /// <summary>
        /// Notes is last, at index 19; City, State, Zip_Code and Country follow the address lines,
        /// at indexes 10 to 13.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "Warehouse_Name",
        "Contact_Name",
        "Contact_Number",
        "Email_Address",
        "Web_Site_Address",
        "Address_Line_1",
        "Address_Line_2",
        "Address_Line_3",
        "Address_Line_4",
        "City",
        "State",
        "Zip_Code",
        "Country",
        "Warehouse_Misc_1",
        "Warehouse_Misc_2",
        "Warehouse_Misc_3",
        "Warehouse_Misc_4",
        "Warehouse_Misc_5",
        "Notes"
        };

        public static class Field
        {
            /// <summary>
            /// As consts, these values compile into the code that uses them, so a changed value
            /// takes effect there only after that code is rebuilt.
            /// </summary>
            public const string GUID = "GUID";
            public const string Warehouse_Name = "Warehouse_Name";
            public const string Contact_Name = "Contact_Name";
            public const string Contact_Number = "Contact_Number";
            public const string Email_Address = "Email_Address";
            public const string Web_Site_Address = "Web_Site_Address";
            /// <summary>
            /// There are four address lines, numbered 1 to 4, at array indexes 6 to 9.
            /// </summary>
            public const string Address_Line_1 = "Address_Line_1";
            public const string Address_Line_2 = "Address_Line_2";
            public const string Address_Line_3 = "Address_Line_3";
            public const string Address_Line_4 = "Address_Line_4";
            public const string City = "City";
            public const string State = "State";
            public const string Zip_Code = "Zip_Code";
            public const string Country = "Country";
            /// <summary>
            /// There are five Warehouse_Misc columns, numbered 1 to 5 with no _0, at array indexes
            /// 14 to 18.
            /// </summary>
            public const string Warehouse_Misc_1 = "Warehouse_Misc_1";
            public const string Warehouse_Misc_2 = "Warehouse_Misc_2";
            public const string Warehouse_Misc_3 = "Warehouse_Misc_3";
            public const string Warehouse_Misc_4 = "Warehouse_Misc_4";
            public const string Warehouse_Misc_5 = "Warehouse_Misc_5";
            public const string Notes = "Notes";
        }
    }
}
