/*
 * Names the 13 columns of AcctBalanceAndPendingPayment as string constants, in the ordered Fields
 * array and the nested Field class. It has no GUID column, so BillingAccountGUID and
 * BilledHistoryGUID are the identifier columns it carries.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AcctBalanceAndPendingPayment {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AcctBalanceAndPendingPayment";
        
        /// <summary>
        /// The 13 entries are indexed 0 to 12, and Fields[0] is "Account_Number" rather than a
        /// GUID. Readonly protects only the array reference.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "Account_Number",
                "BillingAccountGUID",
                "BilledHistoryGUID",
                "Due_Date",
                "Statement_Balance",
                "Previous_Balance",
                "Total_Pending_Payment_Amount",
                "Total_Charges",
                "Total_Payment",
                "Total_Adjustment_Charge",
                "Last_Bill_Sent",
                "Amount_Past_Due",
                "Balance_After_Pending_Payments"
        };
        
        #region Field Constants
        /// <summary>
        /// The constants mirror Fields in the same order.
        /// </summary>
        public static class Field {
            
            public const string Account_Number = "Account_Number";
            
            public const string BillingAccountGUID = "BillingAccountGUID";
            
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            
            public const string Due_Date = "Due_Date";
            
            /// <summary>
            /// The balance columns come in order: Statement_Balance, then Previous_Balance, then
            /// the pending, charge, payment and adjustment totals.
            /// </summary>
            public const string Statement_Balance = "Statement_Balance";
            
            public const string Previous_Balance = "Previous_Balance";
            
            public const string Total_Pending_Payment_Amount = "Total_Pending_Payment_Amount";
            
            public const string Total_Charges = "Total_Charges";
            
            public const string Total_Payment = "Total_Payment";
            
            public const string Total_Adjustment_Charge = "Total_Adjustment_Charge";
            
            public const string Last_Bill_Sent = "Last_Bill_Sent";
            
            public const string Amount_Past_Due = "Amount_Past_Due";
            
            /// <summary>
            /// Balance_After_Pending_Payments closes the list at index 12.
            /// </summary>
            public const string Balance_After_Pending_Payments = "Balance_After_Pending_Payments";
        }
        #endregion // Field Constants
    }
}
