/*
 * Names the FundedProgramCallTotal table and its 14 columns as string constants, with Fields and
 * Field in the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FundedProgramCallTotal
    {
        public const string TableName = @"FundedProgramCallTotal";
        /// <summary>
        /// The account columns come first, then the funding columns shared with
        /// FundedProgramByAccount, then the funded-program charge and balance columns; the order
        /// differs from FundedProgramByAccount, so indexes do not carry over.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "Vendor_Name", "Account_Number", "BillingAccountGUID", "Pending_Account_Charges", "Pending_Account_Foreign_Currency_Charges", "Funds_Center", "Fund", "Functional_Area", "Funded_Program", "Additional_Fund_Information", "Available_Allotment", "Pending_Funded_Program_Charges", "Remaining_Balance" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Vendor_Name = @"Vendor_Name";
            public const string Account_Number = @"Account_Number";
            public const string BillingAccountGUID = @"BillingAccountGUID";
            public const string Pending_Account_Charges = @"Pending_Account_Charges";
            /// <summary>
            /// Foreign-currency pending charges have their own column beside
            /// Pending_Account_Charges.
            /// </summary>
            public const string Pending_Account_Foreign_Currency_Charges = @"Pending_Account_Foreign_Currency_Charges";
            public const string Funds_Center = @"Funds_Center";
            public const string Fund = @"Fund";
            public const string Functional_Area = @"Functional_Area";
            public const string Funded_Program = @"Funded_Program";
            public const string Additional_Fund_Information = @"Additional_Fund_Information";
            public const string Available_Allotment = @"Available_Allotment";
            public const string Pending_Funded_Program_Charges = @"Pending_Funded_Program_Charges";
            /// <summary>
            /// Remaining_Balance is only a column name; no balance is computed in this class.
            /// </summary>
            public const string Remaining_Balance = @"Remaining_Balance";

        }
    }
}
