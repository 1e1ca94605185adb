/*
 * Names the 14 columns of AccountByTCOAndSubscriber as string constants, both in the ordered
 * Fields array and in the nested Field class. AccountByTCODirectAssoc, AccountByTCOOrgAssoc and
 * AccountConsolidatedList carry these same 14 names, but in a different order.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountByTCOAndSubscriber {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountByTCOAndSubscriber";
        
        /// <summary>
        /// The array has 14 entries, indexed 0 to 13. Subscriber is at index 11 here but at index 2
        /// in AccountByTCODirectAssoc, so code that reads by position must use the array of the
        /// table it actually queries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "SubscriberGUID",
                "Organization_Level",
                "Organization_Name",
                "Site",
                "OrgGUID",
                "SiteGUID",
                "Account_Type",
                "Mission_Funded",
                "CategoryGUID",
                "Subscriber",
                "TCOGuid",
                "Precedence"
        };
        
        #region Field Constants
        /// <summary>
        /// The constants mirror Fields in the same order.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string SubscriberGUID = "SubscriberGUID";
            
            public const string Organization_Level = "Organization_Level";
            
            public const string Organization_Name = "Organization_Name";
            
            public const string Site = "Site";
            
            public const string OrgGUID = "OrgGUID";
            
            public const string SiteGUID = "SiteGUID";
            
            public const string Account_Type = "Account_Type";
            
            public const string Mission_Funded = "Mission_Funded";
            
            public const string CategoryGUID = "CategoryGUID";
            
            public const string Subscriber = "Subscriber";
            
            /// <summary>
            /// The column is spelled TCOGuid, in mixed case, unlike OrgGUID and SiteGUID, and the
            /// constant keeps that exact casing.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            
            /// <summary>
            /// Precedence is the last entry in all four of these TCO account classes.
            /// </summary>
            public const string Precedence = "Precedence";
        }
        #endregion // Field Constants
    }
}
