/*
 * Names the three columns of AccountsWithLastBillDate, GUID, Account_Type and Last_Bill_To_Date,
 * in the Fields array and in Field.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountsWithLastBillDate {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountsWithLastBillDate";
        
        /// <summary>
        /// The three entries are indexed 0 to 2, and callers can overwrite them.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Type",
                "Last_Bill_To_Date"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Type = "Account_Type";
            
            /// <summary>
            /// The column name is Last_Bill_To_Date, not Last_Bill_Date.
            /// </summary>
            public const string Last_Bill_To_Date = "Last_Bill_To_Date";
        }
        #endregion // Field Constants
    }
}
