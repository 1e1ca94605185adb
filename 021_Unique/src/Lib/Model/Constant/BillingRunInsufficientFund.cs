namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Run Insufficient Funds
    /// </summary>    
    public static class BillingRunInsufficientFund
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingRunInsufficientFunds";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.BillingRunGUID,
            /* 2*/ Field.CustomerCodeGUID,
            /* 3*/ Field.Insufficient_Funds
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
            /// billingrunguid
            /// </summary>
            public const string BillingRunGUID = "BillingRunGUID";
            /// <summary>
            /// customerguid
            /// </summary>
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            /// <summary>
            /// insufficientfunds
            /// </summary>
            public const string Insufficient_Funds = "Insufficient_Funds";
        }
    }
}
