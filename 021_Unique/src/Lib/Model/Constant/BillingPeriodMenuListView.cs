using System.Collections.Generic;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Period Menu List View
    /// </summary>    
    public static class BillingPeriodMenuListView
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingPeriodMenuListView";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.Billing_Start_Date,
            /* 2*/ Field.Billing_End_Date,
            /* 3*/ Field.Fiscal_Year_Name
        };
        /// <summary>
        /// Fields name
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// guid
            /// </summary>
            public const string GUID = "GUID";
            /// <summary>
            /// begindate
            /// </summary>
            public const string Billing_Start_Date = "Billing_Start_Date";
            /// <summary>
            /// enddate
            /// </summary>
            public const string Billing_End_Date = "Billing_End_Date";
            /// <summary>
            /// fiscalyeardesc
            /// </summary>
            public const string Fiscal_Year_Name = "Fiscal_Year_Name";
        }
    }
}
