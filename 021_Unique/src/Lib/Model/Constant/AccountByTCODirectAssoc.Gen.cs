/*
 * Names the 14 columns of AccountByTCODirectAssoc as string constants, in the ordered Fields array
 * and again in the nested Field class. AccountConsolidatedList has exactly this list in exactly
 * this order. The other two TCO account classes hold the same names in another order.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountByTCODirectAssoc {
        
        /// <summary>
        /// This const is copied into every caller at build time.
        /// </summary>
        public const string TableName = "AccountByTCODirectAssoc";
        
        /// <summary>
        /// The array has 14 entries, indexed 0 to 13, with Subscriber at index 2 and TCOGuid at
        /// index 4. Entries can be overwritten by any caller because readonly protects only the
        /// reference.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "Subscriber",
                "SubscriberGUID",
                "TCOGuid",
                "Organization_Level",
                "Organization_Name",
                "Site",
                "OrgGUID",
                "SiteGUID",
                "Account_Type",
                "Mission_Funded",
                "CategoryGUID",
                "Precedence"
        };
        
        #region Field Constants
        /// <summary>
        /// Each constant equals the Fields entry of the same name.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Subscriber = "Subscriber";
            
            public const string SubscriberGUID = "SubscriberGUID";
            
            /// <summary>
            /// TCOGuid is spelled in mixed case, unlike OrgGUID and SiteGUID below, and must be
            /// matched as written.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            
            public const string Organization_Level = "Organization_Level";
            
            public const string Organization_Name = "Organization_Name";
            
            public const string Site = "Site";
            
            public const string OrgGUID = "OrgGUID";
            
            public const string SiteGUID = "SiteGUID";
            
            public const string Account_Type = "Account_Type";
            
            public const string Mission_Funded = "Mission_Funded";
            
            public const string CategoryGUID = "CategoryGUID";
            
            /// <summary>
            /// Precedence closes the list at index 13.
            /// </summary>
            public const string Precedence = "Precedence";
        }
        #endregion // Field Constants
    }
}
