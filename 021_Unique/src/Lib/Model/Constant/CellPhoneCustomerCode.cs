/*
 * Supplies the CellPhoneCustomerCode table name and its 13 field names, first as an ordered array
 * and then as named constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CellPhoneCustomerCode
    {
        public const string TableName = "CellPhoneCustomerCode";

        /// <summary>
        /// There are thirteen entries. The five Cell_Misc_n names sit at indexes 8 to 12, so
        /// Cell_Misc_n is at index n + 7; for example, Cell_Misc_1 is at 8.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "Site",
            "Organization_Name",
            "Organization_Path",
            "Customer_Code",
            "Telephone_Number",
            "Subscriber",
            "Job_Description",
            "Cell_Misc_1",
            "Cell_Misc_2",
            "Cell_Misc_3",
            "Cell_Misc_4",
            "Cell_Misc_5"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Site = "Site";
            /// <summary>
            /// The name here is Organization_Name, while CellPhoneList has Organization; the
            /// strings differ.
            /// </summary>
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
            public const string Customer_Code = "Customer_Code";
            public const string Telephone_Number = "Telephone_Number";
            public const string Subscriber = "Subscriber";
            public const string Job_Description = "Job_Description";
            public const string Cell_Misc_1 = "Cell_Misc_1";
            public const string Cell_Misc_2 = "Cell_Misc_2";
            public const string Cell_Misc_3 = "Cell_Misc_3";
            public const string Cell_Misc_4 = "Cell_Misc_4";
            public const string Cell_Misc_5 = "Cell_Misc_5";
        }
    }
}
