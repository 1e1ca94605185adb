/*
 * Names the 14 columns of AccountBalanceWithStanding as string constants, held both in the ordered
 * Fields array and in the nested Field class. Its columns are a subset of the complete balance
 * classes. Created_Date comes before Account_Standing here, which is the reverse of their order in
 * AccountBalanceOfficialComplete.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountBalanceWithStanding {
        
        /// <summary>
        /// This const is baked into callers at build time.
        /// </summary>
        public const string TableName = "AccountBalanceWithStanding";
        
        /// <summary>
        /// The array has 14 entries, indexed 0 to 13. Created_Date is at index 11, while in
        /// AccountBalanceOfficialComplete index 11 is Account_Standing, so positional reads cannot
        /// be shared between the two. The entries can be overwritten by any caller.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "Due_Date",
                "Days_Past_Due",
                "Account_Type",
                "Status",
                "Statement_Balance",
                "Total_Pending_Payment_Amount",
                "Amount_Past_Due",
                "Balance_After_Pending_Payments",
                "BilledHistoryGUID",
                "Created_Date",
                "Account_Standing",
                "Days_In_Paycheckage"
        };
        
        #region Field Constants
        /// <summary>
        /// The constants mirror Fields one to one and in the same order.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Due_Date = "Due_Date";
            
            public const string Days_Past_Due = "Days_Past_Due";
            
            public const string Account_Type = "Account_Type";
            
            public const string Status = "Status";
            
            public const string Statement_Balance = "Statement_Balance";
            
            public const string Total_Pending_Payment_Amount = "Total_Pending_Payment_Amount";
            
            public const string Amount_Past_Due = "Amount_Past_Due";
            
            public const string Balance_After_Pending_Payments = "Balance_After_Pending_Payments";
            
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            
            /// <summary>
            /// Created_Date sits here, ahead of the standing columns.
            /// </summary>
            public const string Created_Date = "Created_Date";
            
            /// <summary>
            /// Account_Standing and Days_In_Paycheckage close the list at indexes 12 and 13.
            /// </summary>
            public const string Account_Standing = "Account_Standing";
            
            public const string Days_In_Paycheckage = "Days_In_Paycheckage";
        }
        #endregion // Field Constants
    }
}
