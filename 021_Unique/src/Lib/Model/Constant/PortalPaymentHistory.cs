/*
 * Names the PortalPaymentHistory table and its eight columns, covering a payment's account number,
 * type, received date, amount, check number, subscriber GUID and fiscal year, and lists them in
 * Fields in declaration order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalPaymentHistory
{
    public const string TableName = "PortalPaymentHistory";
    /// <summary>
    /// The blank line before the closing brace adds no entry; Fields holds exactly eight names.
    /// </summary>
    public static readonly string[] Fields =
    {
        Field.GUID,
        Field.Account_Number,
        Field.Payment_Type,
        Field.Received_Date,
        Field.Amount_Received,
        Field.Check_Number,
        Field.SubscriberGUID,
        Field.Fiscal_Year,

    };

    public static class Field
    {
        public const string GUID = "GUID";
        public const string Account_Number = "Account_Number";
        public const string Payment_Type = "Payment_Type";
        public const string Received_Date = "Received_Date";
        public const string Amount_Received = "Amount_Received";
        public const string Check_Number = "Check_Number";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string Fiscal_Year = "Fiscal_Year";

    }

}
