/*
 * Names the 21 columns of AccountBalanceUnofficialComplete as string constants. Fields lists them
 * in order, and the nested Field class repeats each one as its own constant. The first 17 names
 * and the last 2 match AccountBalanceOfficialComplete position for position. Only indexes 17 and
 * 18 differ between the two classes.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountBalanceUnofficialComplete {
        
        /// <summary>
        /// This is a const compiled into callers, so changing the name means rebuilding every
        /// assembly that uses it.
        /// </summary>
        public const string TableName = "AccountBalanceUnofficialComplete";
        
        /// <summary>
        /// The array holds 21 entries, indexed 0 to 20, with Fields[17] being "Open_Date" and
        /// Fields[18] being "Close_Date". Readonly protects only the reference, not the entries, so
        /// callers must not write into it.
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
                "Account_Standing",
                "Days_In_Paycheckage",
                "Created_Date",
                "SubscriberGUID",
                "Subscriber_First_Name",
                "Subscriber_Last_Name",
                "Open_Date",
                "Close_Date",
                "Current_Account_Standing",
                "Current_Status"
        };
        
        #region Field Constants
        /// <summary>
        /// Each constant is spelled exactly like its Fields entry; for example, Field.Close_Date
        /// equals Fields[18].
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
            
            public const string Account_Standing = "Account_Standing";
            
            public const string Days_In_Paycheckage = "Days_In_Paycheckage";
            
            public const string Created_Date = "Created_Date";
            
            public const string SubscriberGUID = "SubscriberGUID";
            
            public const string Subscriber_First_Name = "Subscriber_First_Name";
            
            public const string Subscriber_Last_Name = "Subscriber_Last_Name";
            
            /// <summary>
            /// These two dates replace the item name and item type columns that the official
            /// variant holds at the same positions.
            /// </summary>
            public const string Open_Date = "Open_Date";
            
            public const string Close_Date = "Close_Date";
            
            /// <summary>
            /// This column is kept apart from Account_Standing at index 11; likewise,
            /// Current_Status is kept apart from Status.
            /// </summary>
            public const string Current_Account_Standing = "Current_Account_Standing";
            
            public const string Current_Status = "Current_Status";
        }
        #endregion // Field Constants
    }
}
