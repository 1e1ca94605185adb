/*
 * Defines the CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear name and thirteen
 * field-name constants, which Fields repeats in declaration order. It pairs Billed and Expected
 * entries for both customer codes and account numbers. It also adds a start date and an end date
 * for the number, next to those for the account.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear
    {
        public const string TableName = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear";

        /// <summary>
        /// Item_Number_or_Name sits at index 6, directly after Cost, with Number_Start_Date and
        /// Number_End_Date at 7 and 8, and Account_Start_Date at 11.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Fiscal_Year_Name
            ,Field.Billed_Customer_Code
            ,Field.Expected_Customer_Code
            ,Field.CustomerCodeGUID
            ,Field.Cost
            ,Field.Item_Number_or_Name
            ,Field.Number_Start_Date
            ,Field.Number_End_Date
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
            /// <summary>
            /// Item_Number_or_Name keeps its lowercase "or" in the string value as well.
            /// </summary>
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Number_Start_Date = "Number_Start_Date";
            public const string Number_End_Date = "Number_End_Date";
            public const string Billed_Account_Number = "Billed_Account_Number";
            public const string Expected_Account_Number = "Expected_Account_Number";
            public const string Account_Start_Date = "Account_Start_Date";
            public const string Account_End_Date = "Account_End_Date";
        }
        
    }
}
