/*
 * Names the 11 columns of AccountOverdueBalance as string constants, in the ordered Fields array
 * and the nested Field class. It shares its first three names and its money columns with the
 * complete balance classes, but places Days_Past_Due last instead of fourth.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountOverdueBalance {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountOverdueBalance";
        
        /// <summary>
        /// The 11 entries are indexed 0 to 10. Days_Past_Due is at index 10 here but at index 3 in
        /// AccountDaysPastDue and AccountBalanceOfficialComplete, so index-based code is not
        /// portable between them. Callers can overwrite entries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "Due_Date",
                "Account_Type",
                "Status",
                "Statement_Balance",
                "Total_Pending_Payment_Amount",
                "Amount_Past_Due",
                "Balance_After_Pending_Payments",
                "BilledHistoryGUID",
                "Days_Past_Due"
        };
        
        #region Field Constants
        /// <summary>
        /// Each constant equals the Fields entry of the same name.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Due_Date = "Due_Date";
            
            public const string Account_Type = "Account_Type";
            
            public const string Status = "Status";
            
            public const string Statement_Balance = "Statement_Balance";
            
            public const string Total_Pending_Payment_Amount = "Total_Pending_Payment_Amount";
            
            /// <summary>
            /// Amount_Past_Due and Balance_After_Pending_Payments are two separate columns, at
            /// indexes 7 and 8.
            /// </summary>
            public const string Amount_Past_Due = "Amount_Past_Due";
            
            public const string Balance_After_Pending_Payments = "Balance_After_Pending_Payments";
            
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            
            public const string Days_Past_Due = "Days_Past_Due";
        }
        #endregion // Field Constants
    }
}
