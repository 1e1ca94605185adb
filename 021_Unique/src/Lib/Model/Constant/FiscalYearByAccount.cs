/*
 * Names the FiscalYearByAccount table and its two columns, BillingAccountGUID and Fiscal_Year, as
 * string constants; it has no GUID column of its own.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FiscalYearByAccount
    {
        public const string TableName = @"FiscalYearByAccount";
        public static readonly string[] Fields = new string[] { "BillingAccountGUID", "Fiscal_Year" };

        public static class Field
        {
            public const string BillingAccountGUID = @"BillingAccountGUID";
            public const string Fiscal_Year = @"Fiscal_Year";

        }
    }
}
