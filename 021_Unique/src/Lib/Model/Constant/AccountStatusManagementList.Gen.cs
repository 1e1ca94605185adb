/*
 * Names the 12 columns of AccountStatusManagementList as string constants, in the Fields array and
 * in Field. It holds the eight AccountStatusManagement names plus User_Name, First_Name, Last_Name
 * and Account_Status_Change_Type.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountStatusManagementList {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountStatusManagementList";
        
        /// <summary>
        /// The 12 entries are indexed 0 to 11. Unlike most classes here, Fields[0] is "User_Name"
        /// and GUID sits at index 3, so code that takes the first entry as the key would get the
        /// wrong column.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "User_Name",
                "First_Name",
                "Last_Name",
                "GUID",
                "UserGUID",
                "BillingAccountGUID",
                "AccountStatusChangeTypeGUID",
                "Status",
                "Date_Requested",
                "Account_Status_Change_Type",
                "Date_Applied",
                "Note"
        };
        
        #region Field Constants
        /// <summary>
        /// Each constant equals the Fields entry of the same name.
        /// </summary>
        public static class Field {
            
            public const string User_Name = "User_Name";
            
            public const string First_Name = "First_Name";
            
            public const string Last_Name = "Last_Name";
            
            public const string GUID = "GUID";
            
            public const string UserGUID = "UserGUID";
            
            public const string BillingAccountGUID = "BillingAccountGUID";
            
            public const string AccountStatusChangeTypeGUID = "AccountStatusChangeTypeGUID";
            
            public const string Status = "Status";
            
            public const string Date_Requested = "Date_Requested";
            
            /// <summary>
            /// Account_Status_Change_Type differs from Status_Change_Type in
            /// AccountStatusChangeType and AccountStatusPending, so the constants are not
            /// interchangeable.
            /// </summary>
            public const string Account_Status_Change_Type = "Account_Status_Change_Type";
            
            public const string Date_Applied = "Date_Applied";
            
            public const string Note = "Note";
        }
        #endregion // Field Constants
    }
}
