namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Run Email Status
    /// </summary>    
    public static class BillingRunEmail
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingRunEmail";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.BillingRunGUID,
            /* 2*/ Field.CustomerCodeGUID,
            /* 3*/ Field.Activity_Date,
            /* 4*/ Field.Log_Message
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
