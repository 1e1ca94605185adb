/*
 * Names the BillingAccountByFiscalYearDropdown table and its four columns, which Fields keeps in
 * declaration order. Fiscal_Year_Name sits beside FiscalYearGUID, which has the same text as the
 * column in BillingAccount.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountByFiscalYearDropdown
    {
        public const string TableName = "BillingAccountByFiscalYearDropdown";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string FiscalYearGUID = "FiscalYearGUID";
            public const string Account_Number = "Account_Number";
            public const string Fiscal_Year_Name = "Fiscal_Year_Name";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.FiscalYearGUID,
            Field.Account_Number,
            Field.Fiscal_Year_Name,
        };
    }
}
