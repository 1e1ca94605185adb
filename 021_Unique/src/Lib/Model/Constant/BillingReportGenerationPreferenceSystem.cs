namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Report Generation Preference
    /// </summary>    
    public static class BillingReportGenerationPreferenceSystem
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingReportGenerationPreferenceSystem";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.Mailed_Report_PDF_To_File,
            /* 2*/ Field.Mailed_Report_PDF_To_Printer,
            /* 3*/ Field.Account_Summary_XLS,
            /* 4*/ Field.Call_Detail_XLS,
            /* 5*/ Field.Call_Detail_Tab_Delimited,
            /* 6*/ Field.One_Time_Charges_Tab_Delimited,
            /* 7*/ Field.Recurring_Charges_Tab_Delimited,
            /* 8*/ Field.Report_To_Xml,
            /* 9*/ Field.Combined_Detail_XLS,
            /* 10*/ Field.AccountType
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
            /// mailedreportpdftofile
            /// </summary>
            public const string Mailed_Report_PDF_To_File = "Mailed_Report_PDF_To_File";
            /// <summary>
            /// mailedreportpdftoprinter
            /// </summary>
            public const string Mailed_Report_PDF_To_Printer = "Mailed_Report_PDF_To_Printer";
            /// <summary>
            /// accountsummaryxls
            /// </summary>
            public const string Account_Summary_XLS = "Account_Summary_XLS";
            /// <summary>
            /// calldetailxls
            /// </summary>
            public const string Call_Detail_XLS = "Call_Detail_XLS";
            /// <summary>
            /// calldetailtabdelimited
            /// </summary>
            public const string Call_Detail_Tab_Delimited = "Call_Detail_Tab_Delimited";
            /// <summary>
            /// onetimechargestabdelimited
            /// </summary>
            public const string One_Time_Charges_Tab_Delimited = "One_Time_Charges_Tab_Delimited";
            /// <summary>
            /// recurringchargestabdelimited
            /// </summary>
            public const string Recurring_Charges_Tab_Delimited = "Recurring_Charges_Tab_Delimited";
            /// <summary>
            /// reporttoxml
            /// </summary>
            public const string Report_To_Xml = "Report_To_Xml";
            /// <summary>
            /// combineddetailxls
            /// </summary>
            public const string Combined_Detail_XLS = "Combined_Detail_XLS";
            /// <summary>
            /// accounttype
            /// </summary>
            public const string AccountType = "AccountType";
        }
    }
}
