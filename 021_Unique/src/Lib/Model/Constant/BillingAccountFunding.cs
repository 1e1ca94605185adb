/*
 * Names the BillingAccountFunding table and its 17 columns as constants whose values equal their
 * identifiers, and Fields lists all 17 in declaration order. Amount_Due, Amount_Submitted,
 * Change_Given and Net_Payment are four separate columns, and nothing in this class computes one
 * from the others.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountFunding
    {
        public const string TableName = "BillingAccountFunding";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            /// <summary>
            /// UserGuid keeps this mixed casing in its value, unlike the upper-case GUID suffix
            /// elsewhere. The three Payment_ columns put an underscore before GUID.
            /// </summary>
            public const string UserGuid = "UserGuid";
            public const string Payment_Type_GUID = "Payment_Type_GUID";
            public const string Payment_Method_GUID = "Payment_Method_GUID";
            public const string Payment_Location_GUID = "Payment_Location_GUID";
            public const string Receipt_Number = "Receipt_Number";
            public const string Received_Date = "Received_Date";
            public const string Amount_Due = "Amount_Due";
            public const string Amount_Submitted = "Amount_Submitted";
            public const string Change_Given = "Change_Given";
            public const string Net_Payment = "Net_Payment";
            public const string Check_Number = "Check_Number";
            public const string Check_Status = "Check_Status";
            public const string Fiscal_Year = "Fiscal_Year";
            public const string Note = "Note";
        }

        /// <summary>
        /// A column added to Field is missing here until it is also listed, since nothing links the
        /// two.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.BilledHistoryGUID,
            Field.UserGuid,
            Field.Payment_Type_GUID,
            Field.Payment_Method_GUID,
            Field.Payment_Location_GUID,
            Field.Receipt_Number,
            Field.Received_Date,
            Field.Amount_Due,
            Field.Amount_Submitted,
            Field.Change_Given,
            Field.Net_Payment,
            Field.Check_Number,
            Field.Check_Status,
            Field.Fiscal_Year,
            Field.Note,
        };
    }
}
