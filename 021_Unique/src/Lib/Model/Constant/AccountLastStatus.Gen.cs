/*
 * Names the two columns of AccountLastStatus, GUID and Status, in both the Fields array and the
 * Field class.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountLastStatus {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountLastStatus";
        
        /// <summary>
        /// The two entries are indexed 0 and 1.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Status"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Status = "Status";
        }
        #endregion // Field Constants
    }
}
