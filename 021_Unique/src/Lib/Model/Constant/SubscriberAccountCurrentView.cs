/*
 * Gives the SubscriberAccountCurrentView table name and its seventeen column names as string
 * constants, in the ordered Fields array and in the nested Field class, which hold the same names
 * in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberAccountCurrentView
    {
        public const string TableName = "SubscriberAccountCurrentView";

        /// <summary>
        /// Seventeen names: GUID and the three name parts at 0 to 3, Account_Number at 4, six
        /// address columns at 5 to 10, then Allow_Call_Charges through Current_Status at 11 to 16.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID",
            "First_Name",
            "Last_Name",
            "Middle_Name",
            "Account_Number",
            "Street",
            "City",
            "State_Province",
            "Zip_Postal",
            "Country_Region",
            "Address_Type",
            "Allow_Call_Charges",
            "Directory_Number",
            "Open_Date",
            "Close_Date",
            "Class_Of_Service",
            "Current_Status",
        };

        /// <summary>
        /// Here the name parts run First_Name, Last_Name, Middle_Name, an order that differs from
        /// SubscriberMain.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string First_Name = "First_Name";
            public const string Last_Name = "Last_Name";
            public const string Middle_Name = "Middle_Name";
            public const string Account_Number = "Account_Number";
            public const string Street = "Street";
            public const string City = "City";
            public const string State_Province = "State_Province";
            public const string Zip_Postal = "Zip_Postal";
            public const string Country_Region = "Country_Region";
            public const string Address_Type = "Address_Type";
            public const string Allow_Call_Charges = "Allow_Call_Charges";
            public const string Directory_Number = "Directory_Number";
            public const string Open_Date = "Open_Date";
            public const string Close_Date = "Close_Date";
            public const string Class_Of_Service = "Class_Of_Service";
            public const string Current_Status = "Current_Status";
        }
    }
}
