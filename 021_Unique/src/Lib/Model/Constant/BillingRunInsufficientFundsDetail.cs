namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Run Insufficient Funds Detail
    /// </summary>    
    public static class BillingRunInsufficientFundsDetail
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingRunInsufficientFundsDetails";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.CustomerCodeGUID,
            /* 2*/ Field.Customer_Code,
            /* 3*/ Field.Insufficient_Funds,
            /* 4*/ Field.BillingPeriodGUID,
            /* 5*/ Field.Billing_Start_Date,
            /* 6*/ Field.Billing_End_Date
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
            /// customerguid
            /// </summary>
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            /// <summary>
            /// billedaccountcode
            /// </summary>
            public const string Customer_Code = "Customer_Code";
            /// <summary>
            /// insufficientfunds
            /// </summary>
            public const string Insufficient_Funds = "Insufficient_Funds";
            /// <summary>
            /// billingperiodguid
            /// </summary>
            public const string BillingPeriodGUID = "BillingPeriodGUID";
            /// <summary>
            /// begindate
            /// </summary>
            public const string Billing_Start_Date = "Billing_Start_Date";
            /// <summary>
            /// enddate
            /// </summary>
            public const string Billing_End_Date = "Billing_End_Date";
        }
    }
}
