/*
 * Names BillingAccountAddressView and its nine columns, which Fields repeats in order. The member
 * is still called TableName, even though its value here ends in View. Zip and ZipPlus4 are
 * separate columns, and the class declares no GUID column of its own.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountAddressView
    {
        public const string TableName = "BillingAccountAddressView";

        public static class Field
        {
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string AddressGUID = "AddressGUID";
            public const string Account_Number = "Account_Number";
            public const string Street = "Street";
            public const string City = "City";
            public const string State_Province = "State_Province";
            public const string Zip = "Zip";
            public const string ZipPlus4 = "ZipPlus4";
            public const string Address_Type = "Address_Type";
        }

        public static readonly string[] Fields =
        {
            Field.BillingAccountGUID,
            Field.AddressGUID,
            Field.Account_Number,
            Field.Street,
            Field.City,
            Field.State_Province,
            Field.Zip,
            Field.ZipPlus4,
            Field.Address_Type,
        };
    }
}
