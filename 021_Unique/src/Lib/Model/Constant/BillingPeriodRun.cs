namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Table billlingperiodrun
    /// </summary>    
    public static class BillingPeriodRun
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingPeriodRun";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.BillingPeriodGUID,
            /* 2*/ Field.Billing_Run_Type,
            /* 3*/ Field.Creation_Date,
            /* 4*/ Field.Completion_Date,
            /* 5*/ Field.Commit_Date,
            /* 6*/ Field.Release_Date,
            /* 7*/ Field.Finalize_Date,
            /* 8*/ Field.VendorInvoiceGUID,
            /* 9*/ Field.Effective_Date_For_Exchange_Rate,
            /* 10*/ Field.Exchange_Rate_Applied_Date,
            /* 11*/ Field.Bill_To_Default_Account,
            /* 12*/ Field.BillingRunHasErrors,
            /* 13*/ Field.Billing_Run_Misc_1,
            /* 14*/ Field.Billing_Run_Misc_2,
            /* 15*/ Field.Billing_Run_Misc_3,
            /* 16*/ Field.Billing_Run_Misc_4,
            /* 17*/ Field.Billing_Run_Misc_5,
            /* 18*/ Field.Billing_Run_Misc_6,
            /* 19*/ Field.Billing_Run_Misc_7,
            /* 20*/ Field.Billing_Run_Misc_8,
            /* 21*/ Field.Billing_Run_Misc_9,
            /* 22*/ Field.Billing_Run_Misc_10,
            /* 23*/ Field.Global_Report_Process_Date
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
            /// billingperiodguid
            /// </summary>
            public const string BillingPeriodGUID = "BillingPeriodGUID";
            /// <summary>
            /// billingruntype
            /// </summary>
            public const string Billing_Run_Type = "Billing_Run_Type";
            /// <summary>
            /// createtime
            /// </summary>
            public const string Creation_Date = "Creation_Date";
            /// <summary>
            /// completiontime
            /// </summary>
            public const string Completion_Date = "Completion_Date";
            /// <summary>
            /// committime
            /// </summary>
            public const string Commit_Date = "Commit_Date";
            /// <summary>
            /// releasetime
            /// </summary>
            public const string Release_Date = "Release_Date";
            /// <summary>
            /// finalizetime
            /// </summary>
            public const string Finalize_Date = "Finalize_Date";
            /// <summary>
            /// vendorinvoiceguid
            /// </summary>
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            /// <summary>
            /// effectiveratedate
            /// </summary>
            public const string Effective_Date_For_Exchange_Rate = "Effective_Date_For_Exchange_Rate";
            /// <summary>
            /// exchangeratetoappliedto
            /// </summary>
            public const string Exchange_Rate_Applied_Date = "Exchange_Rate_Applied_Date";
            /// <summary>
            /// defaultaccountid
            /// </summary>
            public const string Bill_To_Default_Account = "Bill_To_Default_Account";
            /// <summary>
            /// ErrorsExist
            /// </summary>
            public const string BillingRunHasErrors = "BillingRunHasErrors";
            /// <summary>
            /// miscellaneous_1
            /// </summary>
            public const string Billing_Run_Misc_1 = "Billing_Run_Misc_1";
            /// <summary>
            /// miscellaneous_2
            /// </summary>
            public const string Billing_Run_Misc_2 = "Billing_Run_Misc_2";
            /// <summary>
            /// miscellaneous_3
            /// </summary>
            public const string Billing_Run_Misc_3 = "Billing_Run_Misc_3";
            /// <summary>
            /// miscellaneous_4
            /// </summary>
            public const string Billing_Run_Misc_4 = "Billing_Run_Misc_4";
            /// <summary>
            /// miscellaneous_5
            /// </summary>
            public const string Billing_Run_Misc_5 = "Billing_Run_Misc_5";
            /// <summary>
            /// miscellaneous_6
            /// </summary>
            public const string Billing_Run_Misc_6 = "Billing_Run_Misc_6";
            /// <summary>
            /// miscellaneous_7
            /// </summary>
            public const string Billing_Run_Misc_7 = "Billing_Run_Misc_7";
            /// <summary>
            /// miscellaneous_8
            /// </summary>
            public const string Billing_Run_Misc_8 = "Billing_Run_Misc_8";
            /// <summary>
            /// miscellaneous_9
            /// </summary>
            public const string Billing_Run_Misc_9 = "Billing_Run_Misc_9";
            /// <summary>
            /// miscellaneous_10
            /// </summary>
            public const string Billing_Run_Misc_10 = "Billing_Run_Misc_10";
            /// <summary>
            /// globalreportprocessdate
            /// </summary>
            public const string Global_Report_Process_Date = "Global_Report_Process_Date";
        }
    }
}
