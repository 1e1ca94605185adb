/*
 * Provides the CallRecordArchiveList table name and its 30 field names, once as an ordered array
 * and once as named constants in the same order. Many names are shared with the CallRecordArchive
 * set. This set has Number where that one has Extension, and it adds Account_Number, Subscriber,
 * Organization, Site, Site_Code, Switch, Billed, Bill_To_Date and Call_Time.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallRecordArchiveList
    {
        public const string TableName = "CallRecordArchiveList";

        /// <summary>
        /// There are thirty entries: index 0 is "GUID" and index 29 is "Call_Time", matching the
        /// last Field constant.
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
            "SiteGUID",
            "Site",
            "Site_Code",
            "SwitchGUID",
            "Number",
            "Call_Type",
            "Auth_Code",
            "Country",
            "State",
            "City",
            "Called_Number",
            "Switch",
            "Trunk",
            "Cost",
            "Foreign_Currency",
            "Duration",
            "Call_Duration",
            "Minutes",
            "Billed",
            "Date_Called",
            "Bill_To_Date",
            "Call_Date",
            "Call_Time"
        };

        /// <summary>
        /// Each constant's value is spelled exactly as its identifier.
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
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string Site_Code = "Site_Code";
            public const string SwitchGUID = "SwitchGUID";
            /// <summary>
            /// This set uses Number, not Extension, so code shared with the archive table cannot
            /// use one constant for both.
            /// </summary>
            public const string Number = "Number";
            public const string Call_Type = "Call_Type";
            public const string Auth_Code = "Auth_Code";
            public const string Country = "Country";
            public const string State = "State";
            public const string City = "City";
            public const string Called_Number = "Called_Number";
            public const string Switch = "Switch";
            public const string Trunk = "Trunk";
            public const string Cost = "Cost";
            public const string Foreign_Currency = "Foreign_Currency";
            public const string Duration = "Duration";
            public const string Call_Duration = "Call_Duration";
            public const string Minutes = "Minutes";
            /// <summary>
            /// The name here is Billed, while the archive table has IsBilled. The strings differ
            /// and are not interchangeable.
            /// </summary>
            public const string Billed = "Billed";
            public const string Date_Called = "Date_Called";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Call_Date = "Call_Date";
            public const string Call_Time = "Call_Time";
        }
    }
}
