/*
 * Names the three columns of AccountCurrentOrPaycheckage, GUID, Action_Date and In_Paycheckage,
 * both in the Fields array and as the constants in Field.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountCurrentOrPaycheckage {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountCurrentOrPaycheckage";
        
        /// <summary>
        /// The three entries are indexed 0 to 2, and callers can overwrite them.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Action_Date",
                "In_Paycheckage"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Action_Date = "Action_Date";
            
            public const string In_Paycheckage = "In_Paycheckage";
        }
        #endregion // Field Constants
    }
}
