/*
 * Names the 34 columns of the CallRecord table as string constants in two forms: the ordered
 * Fields array for code that walks every column, and a const per name in the nested Field class.
 * Both lists hold the same names in the same order, so a column change means editing both.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallRecord
    {
        public const string TableName = "CallRecord";
        /// <summary>
        /// Several columns are close in name and must not be confused: Call_Date and Date_Called,
        /// and Duration, Call_Duration and Minutes. The two flag columns are also spelled
        /// differently, IsBilled without an underscore and Is_Priced with one, so building flag
        /// names from a single pattern will miss one of them.
        /// </summary>
        public readonly static string[] Fields = new string[] {
             "GUID", "BACGUID", "BASGUID", "OrgGUID", "SiteGUID", "SwitchGUID", "Call_Date", "Extension", "Commercial_Number", "Call_Type", "Auth_Code", "Country", "State", "City", "Called_Number", "Trunk", "Cost", "Duration", "BilledHistoryGUID", "Extension_Updated", "Foreign_Currency", "Cell_Phone_Imported", "VendorMediaImportProjectGUID", "VendorMediaImportPrjFileGUID", "VendorMediaImportPrjGroupGUID", "Call_Duration", "Minutes", "Year_Month", "IsBilled", "Date_Called", "Is_Priced", "SubscriberGUID", "BillingRunGUID", "CustomerCodeGUID"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// This table uses OrgGUID where the other tables in this folder use OrganizationGUID.
            /// Code that shares a column list with those tables cannot assume a single name for it.
            /// </summary>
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
            /// <summary>
            /// The three VendorMediaImport references shorten Project to Prj in the file and group
            /// names, but not in VendorMediaImportProjectGUID.
            /// </summary>
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            public const string VendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
            public const string VendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
            public const string Call_Duration = "Call_Duration";
            public const string Minutes = "Minutes";
            public const string Year_Month = "Year_Month";
            /// <summary>
            /// IsBilled sits apart from BilledHistoryGUID and BillingRunGUID: the first is at index
            /// 28, the other two at indexes 18 and 32.
            /// </summary>
            public const string IsBilled = "IsBilled";
            public const string Date_Called = "Date_Called";
            public const string Is_Priced = "Is_Priced";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string BillingRunGUID = "BillingRunGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
        }
    }
}
