/*
 * Names the seven columns of AccountTCOResolved as string constants, in the ordered Fields array
 * and the nested Field class. Each name also appears in the 14-column TCO account classes.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountTCOResolved {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountTCOResolved";
        
        /// <summary>
        /// The seven entries are indexed 0 to 6, in the same relative order as
        /// AccountByTCODirectAssoc, except that its level and GUID columns are absent. Callers can
        /// overwrite entries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "Subscriber",
                "SubscriberGUID",
                "TCOGuid",
                "Organization_Name",
                "Site"
        };
        
        #region Field Constants
        /// <summary>
        /// The constants mirror Fields one to one.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Subscriber = "Subscriber";
            
            public const string SubscriberGUID = "SubscriberGUID";
            
            /// <summary>
            /// TCOGuid keeps its mixed-case spelling.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            
            public const string Organization_Name = "Organization_Name";
            
            public const string Site = "Site";
        }
        #endregion // Field Constants
    }
}
