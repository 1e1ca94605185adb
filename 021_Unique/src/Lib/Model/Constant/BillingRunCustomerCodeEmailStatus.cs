namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Run Customer Code Email Status
    /// </summary>    
    public static class BillingRunCustomerCodeEmailStatus
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingRunCustomerCodeEmailStatus";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.BillingRunGUID,
            /* 1*/ Field.Customer_Code,
            /* 2*/ Field.Activity_Date,
            /* 3*/ Field.Log_Message
        };
        /// <summary>
        /// Fields name
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// billingrunguid
            /// </summary>
            public const string BillingRunGUID = "BillingRunGUID";
            /// <summary>
            /// customer_code
            /// </summary>
            public const string Customer_Code = "Customer_Code";
            /// <summary>
            /// activitydate
            /// </summary>
            public const string Activity_Date = "Activity_Date";
            /// <summary>
            /// logmessage
            /// </summary>
            public const string Log_Message = "Log_Message";
        }
    }
}
