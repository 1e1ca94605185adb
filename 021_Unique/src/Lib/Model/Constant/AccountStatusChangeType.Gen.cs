/*
 * Names the two columns of AccountStatusChangeType, GUID and Status_Change_Type, in both the
 * Fields array and the Field class.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountStatusChangeType {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountStatusChangeType";
        
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Status_Change_Type"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            /// <summary>
            /// The same spelling is used for the Status_Change_Type column in AccountStatusPending.
            /// </summary>
            public const string Status_Change_Type = "Status_Change_Type";
        }
        #endregion // Field Constants
    }
}
