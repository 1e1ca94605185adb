/*
 * Names the two columns of AcctLastBillProcessed, BilledHistoryGUID and BillingAccountGUID, in
 * both the Fields array and the Field class.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AcctLastBillProcessed {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AcctLastBillProcessed";
        
        /// <summary>
        /// The two entries are indexed 0 and 1, and there is no GUID column.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "BilledHistoryGUID",
                "BillingAccountGUID"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            
            public const string BillingAccountGUID = "BillingAccountGUID";
        }
        #endregion // Field Constants
    }
}
