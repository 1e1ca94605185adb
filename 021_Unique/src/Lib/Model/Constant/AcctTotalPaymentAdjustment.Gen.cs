/*
 * Names the two columns of AcctTotalPaymentAdjustment, BillingAccountGUID and
 * Total_Pending_Payment_Amount, in the Fields array and the Field class.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AcctTotalPaymentAdjustment {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AcctTotalPaymentAdjustment";
        
        /// <summary>
        /// The two entries are indexed 0 and 1, and callers can overwrite them.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "BillingAccountGUID",
                "Total_Pending_Payment_Amount"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string BillingAccountGUID = "BillingAccountGUID";
            
            public const string Total_Pending_Payment_Amount = "Total_Pending_Payment_Amount";
        }
        #endregion // Field Constants
    }
}
