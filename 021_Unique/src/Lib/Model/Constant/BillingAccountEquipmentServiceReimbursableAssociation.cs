/*
 * Names the BillingAccountEquipmentServiceReimbursableAssociation table, whose text matches the
 * class name, and its four columns. The layout parallels BillingAccountCallTypeReimbursableAssoc,
 * with EquipmentServiceTypeGUID in place of CallTypeGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountEquipmentServiceReimbursableAssociation
    {
        public const string TableName = "BillingAccountEquipmentServiceReimbursableAssociation";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string EquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.EquipmentServiceTypeGUID,
            Field.TypeOfServiceGUID,
        };
    }
}
