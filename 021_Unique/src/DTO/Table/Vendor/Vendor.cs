/*
 * Holds the Vendor table's column names in two forms, so that callers can use these names instead
 * of typing the literals. SchemaDef keeps the table name and each column as a compile-time
 * constant. SchemaName returns the same names from instance methods that can optionally put the
 * table name in front, giving a qualified name. The two classes share no code or state: every name
 * is written as a literal in both, so renaming or adding a column means editing both places in
 * step. Nothing here touches a database; the strings are only data.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.Vendor
{
    /// <summary>
    /// Constants only, so nothing needs an instance. Because these are const fields, the C#
    /// compiler copies their values into every assembly that reads them. A changed name therefore
    /// takes effect in a consuming assembly only after that assembly is rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Same table name that SchemaName.TableOrViewName returns and that the SchemaName methods
        /// put in front of qualified column names.
        /// </summary>
        public const string TableOrViewName = "Vendor";

        /// <summary>
        /// Each Fd constant holds the bare column name with no table prefix. The identifier drops
        /// the underscores the column name uses, e.g. FdShippingCity holds Shipping_City.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdVendorName = "Vendor_Name";
        /// <summary>
        /// Six shipping address columns: two address lines, city, state, country and postal code.
        /// </summary>
        public const string FdShippingAddressLine1 = "Shipping_Address_Line_1";
        public const string FdShippingAddressLine2 = "Shipping_Address_Line_2";
        public const string FdShippingCity = "Shipping_City";
        public const string FdShippingState = "Shipping_State";
        public const string FdShippingCountry = "Shipping_Country";
        public const string FdShippingPostalCode = "Shipping_Postal_Code";
        /// <summary>
        /// Billing columns use the same six suffixes as the shipping group, in the same order; only
        /// the Shipping_ or Billing_ prefix differs.
        /// </summary>
        public const string FdBillingAddressLine1 = "Billing_Address_Line_1";
        public const string FdBillingAddressLine2 = "Billing_Address_Line_2";
        public const string FdBillingCity = "Billing_City";
        public const string FdBillingState = "Billing_State";
        public const string FdBillingCountry = "Billing_Country";
        public const string FdBillingPostalCode = "Billing_Postal_Code";
        /// <summary>
        /// Contact and communication columns; these constants only name the columns and say nothing
        /// about the type or format of the values stored in them.
        /// </summary>
        public const string FdContact = "Contact";
        public const string FdTelephoneNumber = "Telephone_Number";
        public const string FdFaxNumber = "Fax_Number";
        public const string FdEmailAddress = "Email_Address";
        /// <summary>
        /// Url and Notes are single words with no underscore, so the identifier and the column name
        /// differ only by the Fd prefix.
        /// </summary>
        public const string FdUrl = "Url";
        public const string FdNotes = "Notes";
        /// <summary>
        /// Twenty-five numbered Vendor_Miscellaneous columns follow, 1 through 25 with no gaps; the
        /// number in each identifier equals the number at the end of its column name.
        /// </summary>
        public const string FdVendorMiscellaneous1 = "Vendor_Miscellaneous_1";
        public const string FdVendorMiscellaneous2 = "Vendor_Miscellaneous_2";
        public const string FdVendorMiscellaneous3 = "Vendor_Miscellaneous_3";
        public const string FdVendorMiscellaneous4 = "Vendor_Miscellaneous_4";
        public const string FdVendorMiscellaneous5 = "Vendor_Miscellaneous_5";
        public const string FdVendorMiscellaneous6 = "Vendor_Miscellaneous_6";
        public const string FdVendorMiscellaneous7 = "Vendor_Miscellaneous_7";
        public const string FdVendorMiscellaneous8 = "Vendor_Miscellaneous_8";
        public const string FdVendorMiscellaneous9 = "Vendor_Miscellaneous_9";
        public const string FdVendorMiscellaneous10 = "Vendor_Miscellaneous_10";
        public const string FdVendorMiscellaneous11 = "Vendor_Miscellaneous_11";
        public const string FdVendorMiscellaneous12 = "Vendor_Miscellaneous_12";
        public const string FdVendorMiscellaneous13 = "Vendor_Miscellaneous_13";
        public const string FdVendorMiscellaneous14 = "Vendor_Miscellaneous_14";
        public const string FdVendorMiscellaneous15 = "Vendor_Miscellaneous_15";
        public const string FdVendorMiscellaneous16 = "Vendor_Miscellaneous_16";
        public const string FdVendorMiscellaneous17 = "Vendor_Miscellaneous_17";
        public const string FdVendorMiscellaneous18 = "Vendor_Miscellaneous_18";
        public const string FdVendorMiscellaneous19 = "Vendor_Miscellaneous_19";
        public const string FdVendorMiscellaneous20 = "Vendor_Miscellaneous_20";
        public const string FdVendorMiscellaneous21 = "Vendor_Miscellaneous_21";
        public const string FdVendorMiscellaneous22 = "Vendor_Miscellaneous_22";
        public const string FdVendorMiscellaneous23 = "Vendor_Miscellaneous_23";
        public const string FdVendorMiscellaneous24 = "Vendor_Miscellaneous_24";
        /// <summary>
        /// Last of the 45 column constants; SchemaName below ends with the matching
        /// FnVendorMiscellaneous25.
        /// </summary>
        public const string FdVendorMiscellaneous25 = "Vendor_Miscellaneous_25";
    }
}

namespace Unique.DTO.Table.Vendor
{
    /// <summary>
    /// Instance-method counterpart of SchemaDef, with one method for each column constant. It has
    /// no fields, so every instance returns identical strings and one instance can be reused for
    /// any number of calls.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal as SchemaDef.TableOrViewName. The Fn methods do not call this
        /// method; each repeats the literal Vendor when qualifying, so a table rename must also
        /// touch all of them.
        /// </summary>
        public string TableOrViewName()
        {
            return "Vendor";
        }

        /// <summary>
        /// Every Fn method follows this pattern: start from the bare column name and, only when
        /// includeTableName is true, put the table name and a dot in front. FnGUID() or
        /// FnGUID(false) gives GUID; FnGUID(true) gives Vendor.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string ret = "GUID";
            // The default false keeps the bare name, which is exactly the matching SchemaDef
            // constant.
            if (includeTableName)
            {
                // Plain concatenation with no quoting or bracketing, so the output is exactly
                // table, dot, column.
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        /// <summary>
        /// FnVendorName(true) yields Vendor.Vendor_Name: both the table name and the column's own
        /// Vendor_ prefix appear.
        /// </summary>
        public string FnVendorName(bool includeTableName = false)
        {
            string ret = "Vendor_Name";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        /// <summary>
        /// Shipping methods come in the same order as their constants; FnShippingAddressLine1(true)
        /// yields Vendor.Shipping_Address_Line_1.
        /// </summary>
        public string FnShippingAddressLine1(bool includeTableName = false)
        {
            string ret = "Shipping_Address_Line_1";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnShippingAddressLine2(bool includeTableName = false)
        {
            string ret = "Shipping_Address_Line_2";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnShippingCity(bool includeTableName = false)
        {
            string ret = "Shipping_City";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnShippingState(bool includeTableName = false)
        {
            string ret = "Shipping_State";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnShippingCountry(bool includeTableName = false)
        {
            string ret = "Shipping_Country";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnShippingPostalCode(bool includeTableName = false)
        {
            string ret = "Shipping_Postal_Code";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        /// <summary>
        /// Billing methods mirror the shipping ones name for name, and only the prefix inside the
        /// literal differs: FnBillingCity(true) yields Vendor.Billing_City.
        /// </summary>
        public string FnBillingAddressLine1(bool includeTableName = false)
        {
            string ret = "Billing_Address_Line_1";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnBillingAddressLine2(bool includeTableName = false)
        {
            string ret = "Billing_Address_Line_2";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnBillingCity(bool includeTableName = false)
        {
            string ret = "Billing_City";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnBillingState(bool includeTableName = false)
        {
            string ret = "Billing_State";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnBillingCountry(bool includeTableName = false)
        {
            string ret = "Billing_Country";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnBillingPostalCode(bool includeTableName = false)
        {
            string ret = "Billing_Postal_Code";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        /// <summary>
        /// Each literal equals the matching SchemaDef constant, e.g. FnEmailAddress() returns
        /// Email_Address, the same value as SchemaDef.FdEmailAddress.
        /// </summary>
        public string FnContact(bool includeTableName = false)
        {
            string ret = "Contact";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnTelephoneNumber(bool includeTableName = false)
        {
            string ret = "Telephone_Number";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnFaxNumber(bool includeTableName = false)
        {
            string ret = "Fax_Number";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnEmailAddress(bool includeTableName = false)
        {
            string ret = "Email_Address";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        /// <summary>
        /// The column name has no underscores, so FnUrl(true) returns Vendor.Url.
        /// </summary>
        public string FnUrl(bool includeTableName = false)
        {
            string ret = "Url";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnNotes(bool includeTableName = false)
        {
            string ret = "Notes";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        /// <summary>
        /// Start of the twenty-five numbered miscellaneous methods; like the constants, they run 1
        /// through 25 and each method's number matches its column's suffix.
        /// </summary>
        public string FnVendorMiscellaneous1(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_1";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous2(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_2";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous3(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_3";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous4(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_4";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous5(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_5";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous6(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_6";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous7(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_7";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous8(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_8";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous9(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_9";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        /// <summary>
        /// From 10 on the suffix has two digits; each literal is written out in full, so no name
        /// here is derived from another.
        /// </summary>
        public string FnVendorMiscellaneous10(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_10";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous11(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_11";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous12(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_12";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous13(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_13";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous14(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_14";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous15(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_15";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous16(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_16";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous17(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_17";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous18(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_18";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous19(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_19";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous20(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_20";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous21(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_21";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous22(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_22";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous23(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_23";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        public string FnVendorMiscellaneous24(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_24";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }

        /// <summary>
        /// Last method of the class, bringing the count to 45, one for each SchemaDef column
        /// constant; FnVendorMiscellaneous25(true) gives Vendor.Vendor_Miscellaneous_25.
        /// </summary>
        public string FnVendorMiscellaneous25(bool includeTableName = false)
        {
            string ret = "Vendor_Miscellaneous_25";
            if (includeTableName)
            {
                ret = "Vendor" + "." + ret;
            }
            return ret;
        }
    }
}
