/*
 * Names the four columns of AccountOrganizationPicklist as string constants, in the Fields array
 * and in Field. AccountsWithOrganizationPath carries these four names plus OrgGUID.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountOrganizationPicklist {
        
        /// <summary>
        /// This const is copied into callers at build time.
        /// </summary>
        public const string TableName = "AccountOrganizationPicklist";
        
        /// <summary>
        /// The four entries are indexed 0 to 3, and callers can overwrite them.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "Organization_Name",
                "Organization_Path"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string Organization_Name = "Organization_Name";
            
            /// <summary>
            /// Organization_Path is spelled the same way as in AccountsWithOrganizationPath.
            /// </summary>
            public const string Organization_Path = "Organization_Path";
        }
        #endregion // Field Constants
    }
}
