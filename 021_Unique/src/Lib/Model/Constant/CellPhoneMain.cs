/*
 * Supplies the CellPhoneMain table name and its 38 field names. They come as an ordered array for
 * code that walks every field and as a nested class of constants, in the same order, for code that
 * names one. Besides key names such as GUID, SiteGUID, CellPhoneTypeGUID, OrganizationGUID and
 * SubscriberGUID, the set holds fifteen Cell_Misc_n names and five Cell_Date_n names. Neither list
 * is built from the other, so an added or renamed field must be entered in both.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CellPhoneMain
    {
        public const string TableName = "CellPhoneMain";

        /// <summary>
        /// Index layout: the fixed names fill 0 to 17. Cell_Misc_n sits at n + 17 (Cell_Misc_1 at
        /// 18, Cell_Misc_15 at 32), and Cell_Date_n sits at n + 32 (Cell_Date_1 at 33, Cell_Date_5
        /// at 37).
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "Telephone_Number",
            "SiteGUID",
            "CellPhoneTypeGUID",
            "Sim_Number",
            "PIN_Number",
            "Vendor",
            "Service_Provider",
            "Publishing_Option",
            "OrganizationGUID",
            "SubscriberGUID",
            "End_User",
            "Job_Title",
            "Order_Number",
            "Purchase_Order_Number",
            "Cell_Phone_Install_Date",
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
            "Cell_Date_5"
        };

        /// <summary>
        /// The Field order matches Fields. CellPhoneMenuDetailedView, however, lists End_User last
        /// rather than after SubscriberGUID, so index positions do not carry over between the two
        /// sets.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Telephone_Number = "Telephone_Number";
            public const string SiteGUID = "SiteGUID";
            public const string CellPhoneTypeGUID = "CellPhoneTypeGUID";
            /// <summary>
            /// Sim_Number and PIN_Number appear in this set but not in CellPhoneMenuDetailedView.
            /// </summary>
            public const string Sim_Number = "Sim_Number";
            public const string PIN_Number = "PIN_Number";
            public const string Vendor = "Vendor";
            public const string Service_Provider = "Service_Provider";
            public const string Publishing_Option = "Publishing_Option";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string End_User = "End_User";
            public const string Job_Title = "Job_Title";
            public const string Order_Number = "Order_Number";
            public const string Purchase_Order_Number = "Purchase_Order_Number";
            /// <summary>
            /// Cell_Phone_Install_Date is a separate name from the five Cell_Date_n fields, so it
            /// falls outside the n + 32 index rule.
            /// </summary>
            public const string Cell_Phone_Install_Date = "Cell_Phone_Install_Date";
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
        }
    }
}
