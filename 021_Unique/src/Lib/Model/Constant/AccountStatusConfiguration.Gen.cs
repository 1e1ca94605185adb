/*
 * Names the six columns of AccountStatusConfiguration as string constants, held in the ordered
 * Fields array and in Field.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountStatusConfiguration {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountStatusConfiguration";
        
        /// <summary>
        /// The six entries are indexed 0 to 5, with WorkFlowGUID at index 3. Readonly protects only
        /// the array reference.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Status",
                "Account_Type",
                "WorkFlowGUID",
                "Work_Order_Description",
                "Override_Default_Actions"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            /// <summary>
            /// This column is Account_Status, not Status, so it differs from the status columns of
            /// the other account classes.
            /// </summary>
            public const string Account_Status = "Account_Status";
            
            public const string Account_Type = "Account_Type";
            
            public const string WorkFlowGUID = "WorkFlowGUID";
            
            public const string Work_Order_Description = "Work_Order_Description";
            
            /// <summary>
            /// Override_Default_Actions is the last entry, at index 5.
            /// </summary>
            public const string Override_Default_Actions = "Override_Default_Actions";
        }
        #endregion // Field Constants
    }
}
