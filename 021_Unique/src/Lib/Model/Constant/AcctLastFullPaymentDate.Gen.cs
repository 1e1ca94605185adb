/*
 * Names the two columns of AcctLastFullPaymentDate, BillingAccountGUID and Last_Full_Payment_Date,
 * in the Fields array and the Field class.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AcctLastFullPaymentDate {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AcctLastFullPaymentDate";
        
        /// <summary>
        /// The two entries are indexed 0 and 1, and there is no GUID column.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "BillingAccountGUID",
                "Last_Full_Payment_Date"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string BillingAccountGUID = "BillingAccountGUID";
            
            public const string Last_Full_Payment_Date = "Last_Full_Payment_Date";
        }
        #endregion // Field Constants
    }
}
