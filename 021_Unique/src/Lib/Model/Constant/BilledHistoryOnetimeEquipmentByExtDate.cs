/*
 * Names the BilledHistoryOnetimeEquipmentByExtDate table, with Onetime in lower case as in the
 * class name, and its ten columns, which Fields lists again in order. Its columns match
 * BilledHistoryRecurEquipmentByExtDate one for one, except that One_Time_Charge stands where that
 * table has Recurring_Charge. That column is the eighth entry in both Field and Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistoryOnetimeEquipmentByExtDate
    {
        public const string TableName = "BilledHistoryOnetimeEquipmentByExtDate";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Extension = "Extension";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Equipment_Name = "Equipment_Name";
            public const string Quantity = "Quantity";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string One_Time_Charge = "One_Time_Charge";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string OrganizationGUID = "OrganizationGUID";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Extension,
            Field.Bill_From_Date,
            Field.Bill_To_Date,
            Field.Equipment_Name,
            Field.Quantity,
            Field.BilledHistoryGUID,
            Field.One_Time_Charge,
            Field.BillingAccountGUID,
            Field.OrganizationGUID,
        };
    }
}
