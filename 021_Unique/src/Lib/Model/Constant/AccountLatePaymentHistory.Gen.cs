/*
 * Names the ten columns of AccountLatePaymentHistory as string constants, in the ordered Fields
 * array and the nested Field class. It adds LatePaymentActionGUID and BillingAccountGUID to the
 * eight names of AccountLastOverdueActionDetail, and orders Action_Date before Days_Past_Due.
 */
using System;
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountLatePaymentHistory {
        
        /// <summary>
        /// This const is compiled into callers.
        /// </summary>
        public const string TableName = "AccountLatePaymentHistory";
        
        /// <summary>
        /// The ten entries are indexed 0 to 9, with Action_Date at index 3 and Days_Past_Due at
        /// index 4. Readonly protects only the reference, so callers can still overwrite an entry.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "LatePaymentActionGUID",
                "BillingAccountGUID",
                "Action_Date",
                "Days_Past_Due",
                "Action",
                "NoticeTemplateGUID",
                "CommanderNoticeGUID",
                "WorkFlowGUID",
                "Description"
        };
        
        #region Field Constants
        /// <summary>
        /// The constants mirror Fields one to one.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string LatePaymentActionGUID = "LatePaymentActionGUID";
            
            /// <summary>
            /// BillingAccountGUID is spelled the same way in every class in this set that carries
            /// it.
            /// </summary>
            public const string BillingAccountGUID = "BillingAccountGUID";
            
            public const string Action_Date = "Action_Date";
            
            public const string Days_Past_Due = "Days_Past_Due";
            
            public const string Action = "Action";
            
            public const string NoticeTemplateGUID = "NoticeTemplateGUID";
            
            public const string CommanderNoticeGUID = "CommanderNoticeGUID";
            
            public const string WorkFlowGUID = "WorkFlowGUID";
            
            public const string Description = "Description";
        }
        #endregion // Field Constants
    }
}
