/*
 * Names the PortalDynamicCallReport table and its 18 fields, as an ordered array and as Field
 * constants with matching text. It lines up with PortalCallReport position by position except at
 * indices 1 and 2, which hold CustomerCodeGUID and Customer_Code instead of BACGUID and
 * Account_Number.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalDynamicCallReport
    {
        public const string TableName = "PortalDynamicCallReport";

        /// <summary>
        /// Since only indices 1 and 2 differ, code reading Subscriber through Duration by position
        /// finds them at 3 to 17 in either report class.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "GUID",
                             "CustomerCodeGUID",
                             "Customer_Code",
                             "Subscriber",
                             "SubscriberGUID",
                             "OrgGUID",
                             "Organization_Name",
                             "SiteGUID",
                             "Site",
                             "Call_Date",
                             "Extension",
                             "Call_Type",
                             "Country",
                             "State",
                             "City",
                             "Called_Number",
                             "Cost",
                             "Duration"   
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string Customer_Code = "Customer_Code";
            public const string Subscriber = "Subscriber";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string OrgGUID = "OrgGUID";
            public const string Organization_Name = "Organization_Name";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string Call_Date = "Call_Date";
            public const string Extension = "Extension";
            public const string Call_Type = "Call_Type";
            public const string Country = "Country";
            public const string State = "State";
            public const string City = "City";
            public const string Called_Number = "Called_Number";
            public const string Cost = "Cost";
            /// <summary>
            /// Duration here carries no unit in its name, unlike Duration_in_Seconds in
            /// PortalDynamicCallDetail, and the two are distinct strings.
            /// </summary>
            public const string Duration = "Duration";
        }
    }

}
