/*
 * Provides the CellPhoneMenuDetailedView table name and its 38 field names, as an ordered array
 * and as named constants in the same order. Compared with CellPhoneMain, it keeps the fifteen
 * Cell_Misc_n and five Cell_Date_n names. In place of CellPhoneTypeGUID, OrganizationGUID and
 * SubscriberGUID, it has CellPhoneType, Organization, Subscriber_First_Name, Subscriber_Last_Name
 * and Subscriber_Email, and it adds Site beside SiteGUID. Sim_Number, PIN_Number and
 * Cell_Phone_Install_Date are absent.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CellPhoneMenuDetailedView
    {
        public const string TableName = "CellPhoneMenuDetailedView";

        /// <summary>
        /// Index layout: the fixed names fill 0 to 16. Cell_Misc_n sits at n + 16 (Cell_Misc_1 at
        /// 17, Cell_Misc_15 at 31), Cell_Date_n sits at n + 31 (Cell_Date_1 at 32), and End_User is
        /// last at 37.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "SiteGUID",
            "Site",
            "CellPhoneType",
            "Vendor",
            "Service_Provider",
            "Organization",
            "Subscriber_First_Name",
            "Subscriber_Last_Name",
            "Subscriber_Email",
            "Telephone_Number",
            "Publishing_Option",
            "Job_Title",
            "Order_Number",
            "Purchase_Order_Number",
            "Purchase_Tracking_Number",
            "Tariff",
            "Cell_Misc_1",
            "Cell_Misc_2",
            "Cell_Misc_3",
            "Cell_Misc_4",
            "Cell_Misc_5",
            "Cell_Misc_6",
            "Cell_Misc_7",
            "Cell_Misc_8",
            "Cell_Misc_9",
            "Cell_Misc_10",
            "Cell_Misc_11",
            "Cell_Misc_12",
            "Cell_Misc_13",
            "Cell_Misc_14",
            "Cell_Misc_15",
            "Cell_Date_1",
            "Cell_Date_2",
            "Cell_Date_3",
            "Cell_Date_4",
            "Cell_Date_5",
            "End_User"
        };

        /// <summary>
        /// Both this set and CellPhoneMain have 38 names, yet the positions differ: Tariff is at 16
        /// here and at 17 there. Code must therefore look fields up by name rather than reuse an
        /// index across the two.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            /// <summary>
            /// This field name has the same string value as the CellPhoneType class's TableName,
            /// but the two constants belong to different classes and are used separately.
            /// </summary>
            public const string CellPhoneType = "CellPhoneType";
            public const string Vendor = "Vendor";
            public const string Service_Provider = "Service_Provider";
            public const string Organization = "Organization";
            public const string Subscriber_First_Name = "Subscriber_First_Name";
            public const string Subscriber_Last_Name = "Subscriber_Last_Name";
            public const string Subscriber_Email = "Subscriber_Email";
            public const string Telephone_Number = "Telephone_Number";
            public const string Publishing_Option = "Publishing_Option";
            public const string Job_Title = "Job_Title";
            public const string Order_Number = "Order_Number";
            public const string Purchase_Order_Number = "Purchase_Order_Number";
            public const string Purchase_Tracking_Number = "Purchase_Tracking_Number";
            public const string Tariff = "Tariff";
            public const string Cell_Misc_1 = "Cell_Misc_1";
            public const string Cell_Misc_2 = "Cell_Misc_2";
            public const string Cell_Misc_3 = "Cell_Misc_3";
            public const string Cell_Misc_4 = "Cell_Misc_4";
            public const string Cell_Misc_5 = "Cell_Misc_5";
            public const string Cell_Misc_6 = "Cell_Misc_6";
            public const string Cell_Misc_7 = "Cell_Misc_7";
            public const string Cell_Misc_8 = "Cell_Misc_8";
            public const string Cell_Misc_9 = "Cell_Misc_9";
            public const string Cell_Misc_10 = "Cell_Misc_10";
            public const string Cell_Misc_11 = "Cell_Misc_11";
            public const string Cell_Misc_12 = "Cell_Misc_12";
            public const string Cell_Misc_13 = "Cell_Misc_13";
            public const string Cell_Misc_14 = "Cell_Misc_14";
            public const string Cell_Misc_15 = "Cell_Misc_15";
            public const string Cell_Date_1 = "Cell_Date_1";
            public const string Cell_Date_2 = "Cell_Date_2";
            public const string Cell_Date_3 = "Cell_Date_3";
            public const string Cell_Date_4 = "Cell_Date_4";
            public const string Cell_Date_5 = "Cell_Date_5";
            public const string End_User = "End_User";
        }
    }
}
