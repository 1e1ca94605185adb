/*
 * Names the five columns of AccountStatusPending as string constants, in the ordered Fields array
 * and in Field.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountStatusPending {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountStatusPending";
        
        /// <summary>
        /// The five entries are indexed 0 to 4, and callers can overwrite them.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "Status",
                "Date_Requested",
                "Status_Change_Type"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Status = "Status";
            
            public const string Date_Requested = "Date_Requested";
            
            /// <summary>
            /// This is spelled like AccountStatusChangeType.Field.Status_Change_Type.
            /// </summary>
            public const string Status_Change_Type = "Status_Change_Type";
        }
        #endregion // Field Constants
    }
}
