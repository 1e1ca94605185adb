/*
 * Names the two columns of AccountLastCurrentDueDate, GUID and Last_Current_Due_Date, in both the
 * Fields array and the Field class.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountLastCurrentDueDate {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountLastCurrentDueDate";
        
        /// <summary>
        /// The two entries are indexed 0 and 1, and callers can overwrite them.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Last_Current_Due_Date"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Last_Current_Due_Date = "Last_Current_Due_Date";
        }
        #endregion // Field Constants
    }
}
