/*
 * Names the six columns of AccountDaysPastDue as string constants. These are the same six names,
 * in the same order, that open the AccountBalanceOfficialComplete list.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountDaysPastDue {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountDaysPastDue";
        
        /// <summary>
        /// The six entries are indexed 0 to 5, with Days_Past_Due at index 3. Readonly protects
        /// only the array reference, not its entries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "Due_Date",
                "Days_Past_Due",
                "Account_Type",
                "Status"
        };
        
        #region Field Constants
        /// <summary>
        /// The constants mirror Fields in the same order.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Due_Date = "Due_Date";
            
            public const string Days_Past_Due = "Days_Past_Due";
            
            public const string Account_Type = "Account_Type";
            
            public const string Status = "Status";
        }
        #endregion // Field Constants
    }
}
