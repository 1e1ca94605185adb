/*
 * Declares string constants for the Vendor name and its 45 field names. Each name exists twice: as
 * a const in the nested Field class, whose value equals its identifier, and as an entry in the
 * static Fields array, which lists them in declaration order. Consts are compiled into any code
 * that reads them, so changing a value means rebuilding that code, while Fields is built once and
 * shared by all readers.
 */
namespace Unique.Lib.Model.Constant
{
    public static class Vendor
    {
        public const string TableName = "Vendor";

        /// <summary>
        /// Index 0 is GUID, 1 is Vendor_Name, 2 to 7 the shipping group, 8 to 13 billing, 14 to 19
        /// Contact through Notes, and 20 to 44 the miscellaneous entries, so Fields.Length is 45.
        /// readonly only stops the field from being reassigned; an element written by any caller
        /// changes the one shared array for every reader.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Vendor_Name,
            Field.Shipping_Address_Line_1,
            Field.Shipping_Address_Line_2,
            Field.Shipping_City,
            Field.Shipping_State,
            Field.Shipping_Country,
            Field.Shipping_Postal_Code,
            Field.Billing_Address_Line_1,
            Field.Billing_Address_Line_2,
            Field.Billing_City,
            Field.Billing_State,
            Field.Billing_Country,
            Field.Billing_Postal_Code,
            Field.Contact,
            Field.Telephone_Number,
            Field.Fax_Number,
            Field.Email_Address,
            Field.Url,
            Field.Notes,
            Field.Vendor_Miscellaneous_1,
            Field.Vendor_Miscellaneous_2,
            Field.Vendor_Miscellaneous_3,
            Field.Vendor_Miscellaneous_4,
            Field.Vendor_Miscellaneous_5,
            Field.Vendor_Miscellaneous_6,
            Field.Vendor_Miscellaneous_7,
            Field.Vendor_Miscellaneous_8,
            Field.Vendor_Miscellaneous_9,
            Field.Vendor_Miscellaneous_10,
            Field.Vendor_Miscellaneous_11,
            Field.Vendor_Miscellaneous_12,
            Field.Vendor_Miscellaneous_13,
            Field.Vendor_Miscellaneous_14,
            Field.Vendor_Miscellaneous_15,
            Field.Vendor_Miscellaneous_16,
            Field.Vendor_Miscellaneous_17,
            Field.Vendor_Miscellaneous_18,
            Field.Vendor_Miscellaneous_19,
            Field.Vendor_Miscellaneous_20,
            Field.Vendor_Miscellaneous_21,
            Field.Vendor_Miscellaneous_22,
            Field.Vendor_Miscellaneous_23,
            Field.Vendor_Miscellaneous_24,
            Field.Vendor_Miscellaneous_25
        };

        /// <summary>
        /// Each const's value is the same text as its name, so nameof(Field.X) and Field.X give the
        /// same string here.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Vendor_Name = "Vendor_Name";
            /// <summary>
            /// Shipping and billing groups use the same six suffixes in the same order,
            /// Address_Line_1, Address_Line_2, City, State, Country and Postal_Code, differing only
            /// by prefix.
            /// </summary>
            public const string Shipping_Address_Line_1 = "Shipping_Address_Line_1";
            public const string Shipping_Address_Line_2 = "Shipping_Address_Line_2";
            public const string Shipping_City = "Shipping_City";
            public const string Shipping_State = "Shipping_State";
            public const string Shipping_Country = "Shipping_Country";
            public const string Shipping_Postal_Code = "Shipping_Postal_Code";
            public const string Billing_Address_Line_1 = "Billing_Address_Line_1";
            public const string Billing_Address_Line_2 = "Billing_Address_Line_2";
            public const string Billing_City = "Billing_City";
            public const string Billing_State = "Billing_State";
            public const string Billing_Country = "Billing_Country";
            public const string Billing_Postal_Code = "Billing_Postal_Code";
            /// <summary>
            /// Contact, telephone, fax, email, Url and Notes follow the address groups and fill
            /// Fields positions 14 through 19.
            /// </summary>
            public const string Contact = "Contact";
            public const string Telephone_Number = "Telephone_Number";
            public const string Fax_Number = "Fax_Number";
            public const string Email_Address = "Email_Address";
            public const string Url = "Url";
            public const string Notes = "Notes";
            /// <summary>
            /// The miscellaneous names run 1 to 25 with no zero; Vendor_Miscellaneous_n is Fields[n
            /// + 19], e.g. Vendor_Miscellaneous_10 is Fields[29].
            /// </summary>
            public const string Vendor_Miscellaneous_1 = "Vendor_Miscellaneous_1";
            public const string Vendor_Miscellaneous_2 = "Vendor_Miscellaneous_2";
            public const string Vendor_Miscellaneous_3 = "Vendor_Miscellaneous_3";
            public const string Vendor_Miscellaneous_4 = "Vendor_Miscellaneous_4";
            public const string Vendor_Miscellaneous_5 = "Vendor_Miscellaneous_5";
            public const string Vendor_Miscellaneous_6 = "Vendor_Miscellaneous_6";
            public const string Vendor_Miscellaneous_7 = "Vendor_Miscellaneous_7";
            public const string Vendor_Miscellaneous_8 = "Vendor_Miscellaneous_8";
            public const string Vendor_Miscellaneous_9 = "Vendor_Miscellaneous_9";
            public const string Vendor_Miscellaneous_10 = "Vendor_Miscellaneous_10";
            public const string Vendor_Miscellaneous_11 = "Vendor_Miscellaneous_11";
            public const string Vendor_Miscellaneous_12 = "Vendor_Miscellaneous_12";
            public const string Vendor_Miscellaneous_13 = "Vendor_Miscellaneous_13";
            public const string Vendor_Miscellaneous_14 = "Vendor_Miscellaneous_14";
            public const string Vendor_Miscellaneous_15 = "Vendor_Miscellaneous_15";
            public const string Vendor_Miscellaneous_16 = "Vendor_Miscellaneous_16";
            public const string Vendor_Miscellaneous_17 = "Vendor_Miscellaneous_17";
            public const string Vendor_Miscellaneous_18 = "Vendor_Miscellaneous_18";
            public const string Vendor_Miscellaneous_19 = "Vendor_Miscellaneous_19";
            public const string Vendor_Miscellaneous_20 = "Vendor_Miscellaneous_20";
            public const string Vendor_Miscellaneous_21 = "Vendor_Miscellaneous_21";
            public const string Vendor_Miscellaneous_22 = "Vendor_Miscellaneous_22";
            public const string Vendor_Miscellaneous_23 = "Vendor_Miscellaneous_23";
            public const string Vendor_Miscellaneous_24 = "Vendor_Miscellaneous_24";
            public const string Vendor_Miscellaneous_25 = "Vendor_Miscellaneous_25";
        }
    }
}
