/*
 * Supplies the CallRecordList table name and its 42 field names as strings. They come as an
 * ordered array for code that handles every field and as a nested class of constants for code that
 * needs one. The set shares most names with CallRecordArchive and CallRecordArchiveList and keeps
 * both Billed and IsBilled. It also adds Org_Code, Mission_Funded_Cost, Type_of_Service and
 * Organization_Path, which neither of those sets has.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallRecordList
    {
        public const string TableName = "CallRecordList";

        /// <summary>
        /// There are forty-two entries, in the same order as the Field constants: Fields[0] is
        /// "GUID" and Fields[41] is "Is_Priced". Readonly covers only the reference, so the
        /// elements stay writable and one shared instance serves every caller.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "BACGUID",
            "Account_Number",
            "Subscriber",
            "SubscriberGUID",
            "OrgGUID",
            "Organization",
            "Org_Code",
            "SiteGUID",
            "Site",
            "Site_Code",
            "SwitchGUID",
            "Call_Date",
            "Call_Time",
            "Extension",
            "Commercial_Number",
            "Call_Type",
            "Auth_Code",
            "Country",
            "State",
            "City",
            "Called_Number",
            "Switch",
            "Trunk",
            "Cost",
            "Mission_Funded_Cost",
            "Foreign_Currency",
            "Duration",
            "Call_Duration",
            "Minutes",
            "Billed",
            "VendorMediaImportProjectGUID",
            "VendorMediaImportPrjFileGUID",
            "VendorMediaImportPrjGroupGUID",
            "Year_Month",
            "IsBilled",
            "Date_Called",
            "Bill_To_Date",
            "Type_of_Service",
            "BilledHistoryGUID",
            "Organization_Path",
            "Is_Priced"
        };

        /// <summary>
        /// Const values are copied into the code that uses them at compile time, so renaming one
        /// here requires every consuming assembly to be rebuilt.
        /// </summary>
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
            /// <summary>
            /// Both Cost and Mission_Funded_Cost are listed, so a caller reading a cost must pick
            /// the constant it wants.
            /// </summary>
            public const string Mission_Funded_Cost = "Mission_Funded_Cost";
            public const string Foreign_Currency = "Foreign_Currency";
            public const string Duration = "Duration";
            public const string Call_Duration = "Call_Duration";
            public const string Minutes = "Minutes";
            /// <summary>
            /// Billed and IsBilled both appear in this set as separate fields.
            /// </summary>
            public const string Billed = "Billed";
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            public const string VendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
            public const string VendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
            public const string Year_Month = "Year_Month";
            public const string IsBilled = "IsBilled";
            public const string Date_Called = "Date_Called";
            public const string Bill_To_Date = "Bill_To_Date";
            /// <summary>
            /// This is spelled Type_of_Service with a lower-case "of", unlike Type_Of_Service_ID
            /// and Type_Of_Service_Name in CallTypeTypeOfService. Case-sensitive comparisons such
            /// as string == treat the spellings as different.
            /// </summary>
            public const string Type_of_Service = "Type_of_Service";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Organization_Path = "Organization_Path";
            public const string Is_Priced = "Is_Priced";
        }
    }
}
