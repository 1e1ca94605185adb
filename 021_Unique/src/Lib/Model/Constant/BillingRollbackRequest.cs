namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing rollback Request
    /// </summary>    
    public static class BillingRollbackRequest
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingRollbackRequest";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.Start_Date,
            /* 2*/ Field.End_Date,
            /* 3*/ Field.Account_Type,
            /* 4*/ Field.Status,
            /* 5*/ Field.Error_Message,
            /* 6*/ Field.Rollback_Date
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
            /// startdate
            /// </summary>
            public const string Start_Date = "Start_Date";
            /// <summary>
            /// enddate
            /// </summary>
            public const string End_Date = "End_Date";
            /// <summary>
            /// accounttype
            /// </summary>
            public const string Account_Type = "Account_Type";
            /// <summary>
            /// status
            /// </summary>
            public const string Status = "Status";
            /// <summary>
            /// errormessage
            /// </summary>
            public const string Error_Message = "Error_Message";
            /// <summary>
            /// createdDate
            /// </summary>
            public const string Rollback_Date = "Rollback_Date";
        }
    }
}
