/*
 * Names the eight columns of AccountLastOverdueActionDetail as string constants, in the ordered
 * Fields array and the nested Field class. Its names form a subset of AccountLatePaymentHistory,
 * but here Days_Past_Due comes before Action_Date, which is the opposite of that class.
 */
using System;
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountLastOverdueActionDetail {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountLastOverdueActionDetail";
        
        /// <summary>
        /// The eight entries are indexed 0 to 7, with Days_Past_Due at index 1 and Action_Date at
        /// index 2. Callers can overwrite entries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Days_Past_Due",
                "Action_Date",
                "Action",
                "NoticeTemplateGUID",
                "CommanderNoticeGUID",
                "WorkFlowGUID",
                "Description"
        };
        
        #region Field Constants
        /// <summary>
        /// Each constant equals the Fields entry of the same name.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Days_Past_Due = "Days_Past_Due";
            
            public const string Action_Date = "Action_Date";
            
            /// <summary>
            /// The Action column name is a bare word, so it has no suffix.
            /// </summary>
            public const string Action = "Action";
            
            public const string NoticeTemplateGUID = "NoticeTemplateGUID";
            
            public const string CommanderNoticeGUID = "CommanderNoticeGUID";
            
            public const string WorkFlowGUID = "WorkFlowGUID";
            
            public const string Description = "Description";
        }
        #endregion // Field Constants
    }
}
