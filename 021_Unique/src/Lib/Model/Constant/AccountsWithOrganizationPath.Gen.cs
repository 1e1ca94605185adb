/*
 * Names the five columns of AccountsWithOrganizationPath as string constants, in the Fields array
 * and in Field. It carries the four AccountOrganizationPicklist names plus OrgGUID.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountsWithOrganizationPath {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountsWithOrganizationPath";
        
        /// <summary>
        /// The five entries are indexed 0 to 4, with OrgGUID at index 1, so Account_Number is at
        /// index 2 here but at index 1 in AccountOrganizationPicklist.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "OrgGUID",
                "Account_Number",
                "Organization_Name",
                "Organization_Path"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            /// <summary>
            /// OrgGUID is the one column this class has beyond the picklist.
            /// </summary>
            public const string OrgGUID = "OrgGUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Organization_Name = "Organization_Name";
            
            public const string Organization_Path = "Organization_Path";
        }
        #endregion // Field Constants
    }
}
