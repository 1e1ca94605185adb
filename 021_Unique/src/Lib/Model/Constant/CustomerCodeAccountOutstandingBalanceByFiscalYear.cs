/*
 * Holds the CustomerCodeAccountOutstandingBalanceByFiscalYear name and eleven field-name
 * constants, with Fields listing all eleven in declaration order. Customer codes and account
 * numbers each appear twice, once as Billed and once as Expected.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeAccountOutstandingBalanceByFiscalYear
    {
        public const string TableName = "CustomerCodeAccountOutstandingBalanceByFiscalYear";

        /// <summary>
        /// CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear repeats these entries, adds
        /// Item_Number_or_Name and two number dates after Cost, and drops Foreign_Currency_Cost, so
        /// the indexes after Cost differ between the two arrays.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Fiscal_Year_Name
            ,Field.Billed_Customer_Code
            ,Field.Expected_Customer_Code
            ,Field.CustomerCodeGUID
            ,Field.Cost
            ,Field.Foreign_Currency_Cost
            ,Field.Billed_Account_Number
            ,Field.Expected_Account_Number
            ,Field.Account_Start_Date
            ,Field.Account_End_Date
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Fiscal_Year_Name = "Fiscal_Year_Name";
            public const string Billed_Customer_Code = "Billed_Customer_Code";
            public const string Expected_Customer_Code = "Expected_Customer_Code";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string Cost = "Cost";
            public const string Foreign_Currency_Cost = "Foreign_Currency_Cost";
            public const string Billed_Account_Number = "Billed_Account_Number";
            public const string Expected_Account_Number = "Expected_Account_Number";
            public const string Account_Start_Date = "Account_Start_Date";
            public const string Account_End_Date = "Account_End_Date";
        }
        
    }
}
