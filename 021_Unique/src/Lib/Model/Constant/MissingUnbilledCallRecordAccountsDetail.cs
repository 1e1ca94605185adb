/*
 * Names the MissingUnbilledCallRecordAccountsDetails table and its 42 columns. Fields and the
 * nested Field constants hold the same names in the same order and are kept in step only by hand.
 * The class name is singular, while the table name ends in Details.
 */
namespace Unique.Lib.Model.Constant
{
    public static class MissingUnbilledCallRecordAccountsDetail
    {
        public const string TableName = "MissingUnbilledCallRecordAccountsDetails";

        /// <summary>
        /// Several values appear both as text and as a GUID: Subscriber and SubscriberGUID,
        /// Organization and OrgGUID, Site and SiteGUID, and Switch and SwitchGUID. These are
        /// separate columns, so pick each one by its exact name.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "BACGUID", "Account_Number", "Subscriber", "SubscriberGUID", "OrgGUID", "Organization", "Org_Code", "SiteGUID", "Site", "Site_Code", "SwitchGUID", "Call_Date", "Call_Time", "Extension", "Commercial_Number", "Call_Type", "Auth_Code", "Country", "State", "City", "Called_Number", "Switch", "Trunk", "Cost", "Mission_Funded_Cost", "Foreign_Currency", "Duration", "Call_Duration", "Minutes", "Billed", "VendorMediaImportProjectGUID", "VendorMediaImportPrjFileGUID", "VendorMediaImportPrjGroupGUID", "Year_Month", "IsBilled", "Date_Called", "Bill_To_Date", "Type_of_Service", "BilledHistoryGUID", "Organization_Path", "Is_Priced" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BACGUID = "BACGUID";
            public const string Account_Number = "Account_Number";
            public const string Subscriber = "Subscriber";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string OrgGUID = "OrgGUID";
            public const string Organization = "Organization";
            public const string Org_Code = "Org_Code";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string Site_Code = "Site_Code";
            public const string SwitchGUID = "SwitchGUID";
            /// <summary>
            /// Call_Date and Date_Called are two separate columns, as are Billed and IsBilled, so
            /// code must use the exact one it means.
            /// </summary>
            public const string Call_Date = "Call_Date";
            public const string Call_Time = "Call_Time";
            public const string Extension = "Extension";
            public const string Commercial_Number = "Commercial_Number";
            public const string Call_Type = "Call_Type";
            public const string Auth_Code = "Auth_Code";
            public const string Country = "Country";
            public const string State = "State";
            public const string City = "City";
            public const string Called_Number = "Called_Number";
            public const string Switch = "Switch";
            public const string Trunk = "Trunk";
            public const string Cost = "Cost";
            public const string Mission_Funded_Cost = "Mission_Funded_Cost";
            public const string Foreign_Currency = "Foreign_Currency";
            /// <summary>
            /// Duration, Call_Duration and Minutes are three separate columns.
            /// </summary>
            public const string Duration = "Duration";
            public const string Call_Duration = "Call_Duration";
            public const string Minutes = "Minutes";
            public const string Billed = "Billed";
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            /// <summary>
            /// The file and group columns shorten Project to Prj, while
            /// VendorMediaImportProjectGUID spells it out, so copy each name from its constant.
            /// </summary>
            public const string VendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
            public const string VendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
            public const string Year_Month = "Year_Month";
            public const string IsBilled = "IsBilled";
            public const string Date_Called = "Date_Called";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Type_of_Service = "Type_of_Service";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            /// <summary>
            /// Organization_Path is a third organization column beside Organization and OrgGUID.
            /// </summary>
            public const string Organization_Path = "Organization_Path";
            /// <summary>
            /// Is_Priced has an underscore after Is, unlike IsBilled.
            /// </summary>
            public const string Is_Priced = "Is_Priced";
        }
    }
}
