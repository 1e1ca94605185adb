/*
 * Names the FiscalYearMenuList table and its seven columns as string constants, with Fields and
 * Field in the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FiscalYearMenuList
    {
        public const string TableName = @"FiscalYearMenuList";
        public static readonly string[] Fields = new string[] { "GUID", "Fiscal_Year_Name", "Fiscal_Year_Start_Date", "Fiscal_Year_End_Date", "Default_Account", "Total_Accounts", "Total_Billing_Periods" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Fiscal_Year_Name = @"Fiscal_Year_Name";
            /// <summary>
            /// Start and end dates are separate columns with no check between them here.
            /// </summary>
            public const string Fiscal_Year_Start_Date = @"Fiscal_Year_Start_Date";
            public const string Fiscal_Year_End_Date = @"Fiscal_Year_End_Date";
            public const string Default_Account = @"Default_Account";
            /// <summary>
            /// Total_Accounts and Total_Billing_Periods are column names only; no counting happens
            /// in this class.
            /// </summary>
            public const string Total_Accounts = @"Total_Accounts";
            public const string Total_Billing_Periods = @"Total_Billing_Periods";

        }
    }
}
