/*
 * Names the 21 columns of AccountBalanceOfficialComplete as string constants, so queries and
 * mappers can use them instead of typing literals. Fields gives every name in one ordered array.
 * The nested Field class repeats each name as its own constant. Both lists carry the same 21
 * strings in the same order.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountBalanceOfficialComplete {
        
        /// <summary>
        /// This is a const, so its value is copied into every calling assembly at build time; if it
        /// changes, those callers must be rebuilt.
        /// </summary>
        public const string TableName = "AccountBalanceOfficialComplete";
        
        /// <summary>
        /// Indexes run from 0 to 20: for example, Fields[0] is "GUID" and Fields[17] is
        /// "Item_Number_or_Name". Readonly fixes only the array reference, so any caller can still
        /// overwrite an entry, and every other user would then see the changed name.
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
                "Item_Number_or_Name",
                "Item_Type",
                "Current_Account_Standing",
                "Current_Status"
        };
        
        #region Field Constants
        /// <summary>
        /// Each constant equals the matching Fields entry, so Field.Status and Fields[5] are both
        /// "Status".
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
            /// The two item columns sit at indexes 17 and 18, where
            /// AccountBalanceUnofficialComplete has Open_Date and Close_Date instead.
            /// </summary>
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            
            public const string Item_Type = "Item_Type";
            
            /// <summary>
            /// This is a separate column from Account_Standing at index 11, and Current_Status is
            /// likewise separate from Status at index 5.
            /// </summary>
            public const string Current_Account_Standing = "Current_Account_Standing";
            
            public const string Current_Status = "Current_Status";
        }
        #endregion // Field Constants
    }
}
