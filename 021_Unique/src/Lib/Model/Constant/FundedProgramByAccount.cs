/*
 * Names the FundedProgramByAccount table and its eleven columns as string constants, with Fields
 * and Field in the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FundedProgramByAccount
    {
        public const string TableName = @"FundedProgramByAccount";
        /// <summary>
        /// Besides GUID, seven names here recur in FundedProgramCallTotal: Funded_Program,
        /// Available_Allotment, Account_Number, Funds_Center, Fund, Functional_Area and
        /// Additional_Fund_Information.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "Funded_Program", "Allotment", "Available_Allotment", "Funding_Updated_Date", "Account_Number", "Funds_Center", "Fund", "Functional_Area", "Fund_Status_Information", "Additional_Fund_Information" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Funded_Program = @"Funded_Program";
            /// <summary>
            /// Allotment and Available_Allotment are separate columns; nothing here derives one
            /// from the other.
            /// </summary>
            public const string Allotment = @"Allotment";
            public const string Available_Allotment = @"Available_Allotment";
            public const string Funding_Updated_Date = @"Funding_Updated_Date";
            public const string Account_Number = @"Account_Number";
            public const string Funds_Center = @"Funds_Center";
            public const string Fund = @"Fund";
            public const string Functional_Area = @"Functional_Area";
            public const string Fund_Status_Information = @"Fund_Status_Information";
            public const string Additional_Fund_Information = @"Additional_Fund_Information";

        }
    }
}
