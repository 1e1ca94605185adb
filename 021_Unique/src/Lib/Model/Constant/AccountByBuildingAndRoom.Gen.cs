/*
 * Names the nine columns of AccountByBuildingAndRoom as string constants. Fields lists them in
 * order, and Field repeats each one as its own constant.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountByBuildingAndRoom {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountByBuildingAndRoom";
        
        /// <summary>
        /// The array has nine entries, indexed 0 to 8, with GUID first and Billing_End_Date last.
        /// Callers can still overwrite entries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "Account_Type",
                "Primary_Number",
                "BuildingGUID",
                "Building_Name",
                "Room",
                "Billing_Start_Date",
                "Billing_End_Date"
        };
        
        #region Field Constants
        /// <summary>
        /// Each constant equals the Fields entry with the same name.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Account_Type = "Account_Type";
            
            public const string Primary_Number = "Primary_Number";
            
            /// <summary>
            /// BuildingGUID and Building_Name are two separate columns, at indexes 4 and 5.
            /// </summary>
            public const string BuildingGUID = "BuildingGUID";
            
            public const string Building_Name = "Building_Name";
            
            public const string Room = "Room";
            
            /// <summary>
            /// The billing start and end dates are the final two columns.
            /// </summary>
            public const string Billing_Start_Date = "Billing_Start_Date";
            
            public const string Billing_End_Date = "Billing_End_Date";
        }
        #endregion // Field Constants
    }
}
