/*
 * Names the three columns of AccountLastOverdueAction as string constants, held in the Fields
 * array and in Field.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountLastOverdueAction {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountLastOverdueAction";
        
        /// <summary>
        /// The three entries are indexed 0 to 2, with LatePaymentActionGUID last.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Action_Date",
                "LatePaymentActionGUID"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Action_Date = "Action_Date";
            
            /// <summary>
            /// This uses the same spelling as the LatePaymentActionGUID column in
            /// AccountLatePaymentHistory.
            /// </summary>
            public const string LatePaymentActionGUID = "LatePaymentActionGUID";
        }
        #endregion // Field Constants
    }
}
