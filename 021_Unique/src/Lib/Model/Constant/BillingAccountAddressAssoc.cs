/*
 * Names the BillingAccountAddressAssoc table and its three columns, GUID, AddressGUID and
 * BillingAccountGUID, which Fields lists in that order with each value equal to its identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountAddressAssoc
    {
        public const string TableName = "BillingAccountAddressAssoc";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string AddressGUID = "AddressGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.AddressGUID,
            Field.BillingAccountGUID,
        };
    }
}
