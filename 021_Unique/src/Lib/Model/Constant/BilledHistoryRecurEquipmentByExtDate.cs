/*
 * Names the BilledHistoryRecurEquipmentByExtDate table and its ten columns, which Fields lists in
 * declaration order. Bill_From_Date and Bill_To_Date carry the same text as the columns of those
 * names in BilledHistory. Recurring_Charge, the eighth entry, is the only column that differs from
 * BilledHistoryOnetimeEquipmentByExtDate.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistoryRecurEquipmentByExtDate
    {
        public const string TableName = "BilledHistoryRecurEquipmentByExtDate";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Extension = "Extension";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Equipment_Name = "Equipment_Name";
            public const string Quantity = "Quantity";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Recurring_Charge = "Recurring_Charge";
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
            Field.Recurring_Charge,
            Field.BillingAccountGUID,
            Field.OrganizationGUID,
        };
    }
}
