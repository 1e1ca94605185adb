/*
 * Names the two columns of AcdMemberGroupName, GUID and ACD_Group_Name, in both the Fields array
 * and the Field class.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AcdMemberGroupName {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AcdMemberGroupName";
        
        public static readonly string[] Fields = new string[] {
                "GUID",
                "ACD_Group_Name"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string GUID = "GUID";
            
            /// <summary>
            /// The prefix is spelled ACD in upper case in the column name, unlike the class name.
            /// </summary>
            public const string ACD_Group_Name = "ACD_Group_Name";
        }
        #endregion // Field Constants
    }
}
