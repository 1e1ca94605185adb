/*
 * Names the PortalCallReport table and its 18 fields, as an ordered array and as Field constants
 * with the same text. PortalDynamicCallReport has the same length and order except at indices 1
 * and 2, where it has CustomerCodeGUID and Customer_Code in place of BACGUID and Account_Number
 * here.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalCallReport
    {
        public const string TableName = "PortalCallReport";

        public static readonly string[] Fields =
         {
                      "GUID",
                             "BACGUID",
                             "Account_Number",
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
            /// <summary>
            /// BACGUID is used as written and sits at index 1 in Fields. The organization field is
            /// named OrgGUID here rather than OrganizationGUID as in the phone book classes.
            /// </summary>
            public const string BACGUID = "BACGUID";
            public const string Account_Number = "Account_Number";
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
            /// <summary>
            /// Cost and Duration end the list at indices 16 and 17, with no Total_ prefix, unlike
            /// the grouped call classes.
            /// </summary>
            public const string Cost = "Cost";
            public const string Duration = "Duration";
        }
    }

}
