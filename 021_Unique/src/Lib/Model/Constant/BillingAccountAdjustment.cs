/*
 * Names the BillingAccountAdjustment table and its ten columns, which Fields lists in declaration
 * order. Besides its own GUID, it declares six columns ending in GUID that share their text with
 * same-named columns elsewhere in this namespace. Examples are BilledHistoryGUID in
 * BilledHistoryFolderAssoc and SiteGUID in BillingAccountBySite.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountAdjustment
    {
        public const string TableName = "BillingAccountAdjustment";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string BilledAssignmentGUID = "BilledAssignmentGUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Adjustment_Amount = "Adjustment_Amount";
            public const string Adjustment_Date = "Adjustment_Date";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Note = "Note";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.BilledAssignmentGUID,
            Field.BilledHistoryGUID,
            Field.Adjustment_Amount,
            Field.Adjustment_Date,
            Field.TypeOfServiceGUID,
            Field.SiteGUID,
            Field.OrganizationGUID,
            Field.Note,
        };
    }
}
