/*
 * Names the LatePaymentActionHistory table and its four columns, held as the ordered Fields array
 * and as Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LatePaymentActionHistory
            {
                public static readonly string[] Fields = { "GUID", "LatePaymentActionGUID", "BillingAccountGUID", "Action_Date"
                            };
                public const string TableName = "LatePaymentActionHistory";
                public static class Field
                {
                    public const string GUID = "GUID";
                    /// <summary>
                    /// LatePaymentActionGUID and BillingAccountGUID are two separate columns.
                    /// BillingAccountGUID has the same name as a column of
                    /// ImportedCallRecordBilledByAccount.
                    /// </summary>
                    public const string LatePaymentActionGUID = "LatePaymentActionGUID";
                    public const string BillingAccountGUID = "BillingAccountGUID";
                    public const string Action_Date = "Action_Date";

                }
            }
        }
    }
}
