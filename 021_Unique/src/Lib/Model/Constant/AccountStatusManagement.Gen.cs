/*
 * Names the eight columns of AccountStatusManagement as string constants, in the ordered Fields
 * array and the nested Field class. AccountStatusManagementList repeats all eight and adds four
 * more.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountStatusManagement {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountStatusManagement";
        
        /// <summary>
        /// The eight entries are indexed 0 to 7, with GUID first and Note last. Callers can
        /// overwrite entries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "UserGUID",
                "BillingAccountGUID",
                "Status",
                "Date_Requested",
                "AccountStatusChangeTypeGUID",
                "Date_Applied",
                "Note"
        };
        
        #region Field Constants
        /// <summary>
        /// The constants mirror Fields in the same order.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string UserGUID = "UserGUID";
            
            public const string BillingAccountGUID = "BillingAccountGUID";
            
            public const string Status = "Status";
            
            /// <summary>
            /// Date_Requested and Date_Applied are separate columns, at indexes 4 and 6.
            /// </summary>
            public const string Date_Requested = "Date_Requested";
            
            public const string AccountStatusChangeTypeGUID = "AccountStatusChangeTypeGUID";
            
            public const string Date_Applied = "Date_Applied";
            
            public const string Note = "Note";
        }
        #endregion // Field Constants
    }
}
