namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Table billlingreporttemplate
    /// </summary>    
    public static class BillingReportTemplate
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingReportTemplate";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.Report_Name,
            /* 2*/ Field.Heading_Text,
            /* 3*/ Field.Report_Selection,
            /* 4*/ Field.Fiscal_Year,
            /* 5*/ Field.Start_Billing_End_Date,
            /* 6*/ Field.End_Billing_End_Date,
            /* 7*/ Field.Report_Detail,
            /* 8*/ Field.Exclude_Zero_Cost,
            /* 9*/ Field.Exclude_Official,
            /* 10*/ Field.Exclude_Unofficial,
            /* 11*/ Field.Show_Separate_Call_Types,
            /* 12*/ Field.Show_Separate_Vendor_Charges,
            /* 13*/ Field.BillingAccountGUID,
            /* 14*/ Field.TCOGuid,
            /* 15*/ Field.OrganizationGUID,
            /* 16*/ Field.Organization_Limit_Scope,
            /* 17*/ Field.AccountCategoryGUID,
            /* 18*/ Field.Mission_Funded,
            /* 19*/ Field.BilledHistoryGUID,
            /* 20*/ Field.Portal_Generation_Option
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
            /// reportname
            /// </summary>
            public const string Report_Name = "Report_Name";
            /// <summary>
            /// headingtext
            /// </summary>
            public const string Heading_Text = "Heading_Text";
            /// <summary>
            /// reportselection
            /// </summary>
            public const string Report_Selection = "Report_Selection";
            /// <summary>
            /// fiscalyear
            /// </summary>
            public const string Fiscal_Year = "Fiscal_Year";
            /// <summary>
            /// begindate
            /// </summary>
            public const string Start_Billing_End_Date = "Start_Billing_End_Date";
            /// <summary>
            /// enddate
            /// </summary>
            public const string End_Billing_End_Date = "End_Billing_End_Date";
            /// <summary>
            /// reportdetail
            /// </summary>
            public const string Report_Detail = "Report_Detail";
            /// <summary>
            /// excludezerocostcalls
            /// </summary>
            public const string Exclude_Zero_Cost = "Exclude_Zero_Cost";
            /// <summary>
            /// excludeofficial
            /// </summary>
            public const string Exclude_Official = "Exclude_Official";
            /// <summary>
            /// excludeunofficial
            /// </summary>
            public const string Exclude_Unofficial = "Exclude_Unofficial";
            /// <summary>
            /// showseparatecalltypes
            /// </summary>
            public const string Show_Separate_Call_Types = "Show_Separate_Call_Types";
            /// <summary>
            /// showseparatevendorcharges
            /// </summary>
            public const string Show_Separate_Vendor_Charges = "Show_Separate_Vendor_Charges";
            /// <summary>
            /// customerguid
            /// </summary>
            public const string BillingAccountGUID = "BillingAccountGUID";
            /// <summary>
            /// tcoguid
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            /// <summary>
            /// organization_guid
            /// </summary>
            public const string OrganizationGUID = "OrganizationGUID";
            /// <summary>
            /// organization_limit_scope
            /// </summary>
            public const string Organization_Limit_Scope = "Organization_Limit_Scope";
            /// <summary>
            /// accountcategoryguid
            /// </summary>
            public const string AccountCategoryGUID = "AccountCategoryGUID";
            /// <summary>
            /// missionfunded
            /// </summary>
            public const string Mission_Funded = "Mission_Funded";
            /// <summary>
            /// billedhistoryguid
            /// </summary>
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            /// <summary>
            /// portal_generation_option
            /// </summary>
            public const string Portal_Generation_Option = "Portal_Generation_Option";
        }
    }
}
