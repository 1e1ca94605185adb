/*
 * Gives the CallRecordArchive table name and its 34 field names as strings. Fields lists them in a
 * fixed order for code that needs all of them at once. The nested Field class exposes each one as
 * a compile-time constant for code that names a single field. Both lists carry the same strings in
 * the same order, but neither is built from the other.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallRecordArchive
    {
        public const string TableName = "CallRecordArchive";

        /// <summary>
        /// Static readonly fixes only the array reference, so the 34 elements can still be
        /// reassigned, and every caller shares this one instance. Position matters to any code that
        /// reads by index: Fields[0] is "GUID" and Fields[33] is "CustomerCodeGUID".
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "BACGUID",
            "BASGUID",
            "OrgGUID",
            "SiteGUID",
            "SwitchGUID",
            "Call_Date",
            "Extension",
            "Commercial_Number",
            "Call_Type",
            "Auth_Code",
            "Country",
            "State",
            "City",
            "Called_Number",
            "Trunk",
            "Cost",
            "Duration",
            "BilledHistoryGUID",
            "Extension_Updated",
            "Foreign_Currency",
            "Cell_Phone_Imported",
            "VendorMediaImportProjectGUID",
            "VendorMediaImportPrjFileGUID",
            "VendorMediaImportPrjGroupGUID",
            "Call_Duration",
            "Minutes",
            "Year_Month",
            "IsBilled",
            "Date_Called",
            "Is_Priced",
            "SubscriberGUID",
            "BillingRunGUID",
            "CustomerCodeGUID"
        };

        /// <summary>
        /// These are const, so their values are copied into calling code when it compiles. A change
        /// here reaches other assemblies only after they are rebuilt.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string BACGUID = "BACGUID";
            public const string BASGUID = "BASGUID";
            public const string OrgGUID = "OrgGUID";
            public const string SiteGUID = "SiteGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Call_Date = "Call_Date";
            public const string Extension = "Extension";
            public const string Commercial_Number = "Commercial_Number";
            public const string Call_Type = "Call_Type";
            public const string Auth_Code = "Auth_Code";
            public const string Country = "Country";
            public const string State = "State";
            public const string City = "City";
            public const string Called_Number = "Called_Number";
            public const string Trunk = "Trunk";
            public const string Cost = "Cost";
            public const string Duration = "Duration";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Extension_Updated = "Extension_Updated";
            public const string Foreign_Currency = "Foreign_Currency";
            public const string Cell_Phone_Imported = "Cell_Phone_Imported";
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            public const string VendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
            public const string VendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
            public const string Call_Duration = "Call_Duration";
            public const string Minutes = "Minutes";
            public const string Year_Month = "Year_Month";
            public const string IsBilled = "IsBilled";
            /// <summary>
            /// Call_Date and Date_Called are two separate names in this set, so their constants are
            /// not interchangeable.
            /// </summary>
            public const string Date_Called = "Date_Called";
            public const string Is_Priced = "Is_Priced";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string BillingRunGUID = "BillingRunGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
        }
    }
}
