/*
 * Names the 14 columns of AccountByTCOOrgAssoc as string constants, in the ordered Fields array
 * and in the nested Field class. The set of names matches the other TCO account classes, but the
 * order here differs: TCOGuid comes third and Site comes just before Precedence.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountByTCOOrgAssoc {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountByTCOOrgAssoc";
        
        /// <summary>
        /// The array has 14 entries, indexed 0 to 13. Site is at index 12, whereas it is at index 7
        /// in AccountByTCODirectAssoc, so positional reads are specific to this class. Callers can
        /// overwrite entries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "TCOGuid",
                "Organization_Level",
                "Organization_Name",
                "OrgGUID",
                "SiteGUID",
                "Account_Type",
                "Mission_Funded",
                "CategoryGUID",
                "Subscriber",
                "SubscriberGUID",
                "Site",
                "Precedence"
        };
        
        #region Field Constants
        /// <summary>
        /// The constants mirror Fields in the same order.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            /// <summary>
            /// The casing is TCOGuid, not TCOGUID.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            
            public const string Organization_Level = "Organization_Level";
            
            public const string Organization_Name = "Organization_Name";
            
            public const string OrgGUID = "OrgGUID";
            
            public const string SiteGUID = "SiteGUID";
            
            public const string Account_Type = "Account_Type";
            
            public const string Mission_Funded = "Mission_Funded";
            
            public const string CategoryGUID = "CategoryGUID";
            
            public const string Subscriber = "Subscriber";
            
            public const string SubscriberGUID = "SubscriberGUID";
            
            /// <summary>
            /// Site sits late in the list here, after the subscriber columns.
            /// </summary>
            public const string Site = "Site";
            
            public const string Precedence = "Precedence";
        }
        #endregion // Field Constants
    }
}
