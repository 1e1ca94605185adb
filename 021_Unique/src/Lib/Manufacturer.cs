/*
 * Names the Manufacturer table and its 20 columns: the name, a shipping address, a billing
 * address, contact details, a URL and notes. Fields lists them in column order, and Field gives
 * each its own constant.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class Manufacturer
            {
                /// <summary>
                /// The shipping and billing blocks have the same six parts in the same order:
                /// Address_Line_1, Address_Line_2, City, State, Country and Postal_Code. They sit
                /// at indexes 2 to 7 and 8 to 13, so a billing column is at its shipping column's
                /// index plus 6; for example, Shipping_City is at 4 and Billing_City at 10.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "Manufacturer_Name", "Shipping_Address_Line_1", "Shipping_Address_Line_2", "Shipping_City", "Shipping_State", "Shipping_Country", "Shipping_Postal_Code", "Billing_Address_Line_1", "Billing_Address_Line_2", "Billing_City", "Billing_State", "Billing_Country", "Billing_Postal_Code", "Contact", "Telephone_Number", "Fax_Number", "Email_Address", "Url", "Notes"
                            };
                public const string TableName = "Manufacturer";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string Manufacturer_Name = "Manufacturer_Name";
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
                    /// Contact through Notes, at indexes 14 to 19, close the list.
                    /// </summary>
                    public const string Contact = "Contact";
                    public const string Telephone_Number = "Telephone_Number";
                    public const string Fax_Number = "Fax_Number";
                    public const string Email_Address = "Email_Address";
                    /// <summary>
                    /// Url has the same spelling as the column in LastUrlByUser.
                    /// </summary>
                    public const string Url = "Url";
                    public const string Notes = "Notes";

                }
            }
        }
    }
}
