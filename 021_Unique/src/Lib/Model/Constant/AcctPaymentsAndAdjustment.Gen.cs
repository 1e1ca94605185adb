/*
 * Names the three columns of the table behind AcctPaymentsAndAdjustment as string constants, in
 * Fields and in Field.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AcctPaymentsAndAdjustment {
        
        /// <summary>
        /// The table name ends in "s" while the class name does not, so code must use TableName
        /// rather than the class name when it names the table.
        /// </summary>
        public const string TableName = "AcctPaymentsAndAdjustments";
        
        /// <summary>
        /// The three entries are indexed 0 to 2, and there is no GUID column.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "BillingAccountGUID",
                "Received_Date",
                "Amount_Received"
        };
        
        #region Field Constants
        public static class Field {
            
            public const string BillingAccountGUID = "BillingAccountGUID";
            
            public const string Received_Date = "Received_Date";
            
            public const string Amount_Received = "Amount_Received";
        }
        #endregion // Field Constants
    }
}
