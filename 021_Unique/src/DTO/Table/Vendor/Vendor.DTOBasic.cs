/*
 * Maps one row of the Vendor table to a plain object and gives value comparison, copying and a
 * query entry point for it. DTOBasic holds the vendor name, separate shipping and billing
 * addresses, contact details, notes and twenty-five numbered miscellaneous text fields. Each field
 * is tied to its column through both a Unique.Utilities.DTO.Reflection and a Lib.NPoco Column
 * attribute. Compare.IsMatch walks all 45 properties in declaration order, Copy clones a row
 * shallowly, and Query.GetHelper pairs DTOBasic with this namespace's SchemaName. Property names
 * drop the underscores that the column names keep, so the attribute strings, not the property
 * names, decide which column is read.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.DTO.Table.Vendor
{
    [Serializable()]
    [TableOrView("Vendor")]
    [TableName("Vendor")]
    [Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the only key: it is named in the class-level NPoco attribute and marked by the
        /// reflection PrimaryKey attribute here, and no other property carries that marker.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID
        {
            get;
            set;
        }
        /// <summary>
        /// VendorName maps to "Vendor_Name". Every column string in this class must match the
        /// database spelling exactly, underscores included, because under ExplicitColumns the
        /// attribute text, not the property name, selects the column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        [Lib.NPoco.Column("Vendor_Name")]
        public String VendorName
        {
            get;
            set;
        }
        /// <summary>
        /// The six shipping properties form one address: two free-text lines, city, state, country
        /// and postal code. All are plain strings, with no length or format check in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Shipping_Address_Line_1")]
        [Lib.NPoco.Column("Shipping_Address_Line_1")]
        public String ShippingAddressLine1
        {
            get;
            set;
        }
        /// <summary>
        /// ShippingAddressLine2 maps to "Shipping_Address_Line_2"; the digit ends both names, but
        /// follows an underscore only in the column name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Shipping_Address_Line_2")]
        [Lib.NPoco.Column("Shipping_Address_Line_2")]
        public String ShippingAddressLine2
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Shipping_City")]
        [Lib.NPoco.Column("Shipping_City")]
        public String ShippingCity
        {
            get;
            set;
        }
        /// <summary>
        /// ShippingState and ShippingCountry are free text, not codes checked against any list
        /// here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Shipping_State")]
        [Lib.NPoco.Column("Shipping_State")]
        public String ShippingState
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Shipping_Country")]
        [Lib.NPoco.Column("Shipping_Country")]
        public String ShippingCountry
        {
            get;
            set;
        }
        /// <summary>
        /// The postal code is a string, so leading zeros and letters are kept exactly as entered.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Shipping_Postal_Code")]
        [Lib.NPoco.Column("Shipping_Postal_Code")]
        public String ShippingPostalCode
        {
            get;
            set;
        }
        /// <summary>
        /// The billing block repeats the shipping block column for column with the Billing_ prefix.
        /// The two are independent, and nothing here copies one into the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Billing_Address_Line_1")]
        [Lib.NPoco.Column("Billing_Address_Line_1")]
        public String BillingAddressLine1
        {
            get;
            set;
        }
        /// <summary>
        /// BillingAddressLine2 mirrors ShippingAddressLine2. Null and the empty string are distinct
        /// values here, and IsMatch reports them as different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Billing_Address_Line_2")]
        [Lib.NPoco.Column("Billing_Address_Line_2")]
        public String BillingAddressLine2
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Billing_City")]
        [Lib.NPoco.Column("Billing_City")]
        public String BillingCity
        {
            get;
            set;
        }
        /// <summary>
        /// Billing state and country behave the same way as their shipping counterparts.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Billing_State")]
        [Lib.NPoco.Column("Billing_State")]
        public String BillingState
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Billing_Country")]
        [Lib.NPoco.Column("Billing_Country")]
        public String BillingCountry
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Billing_Postal_Code")]
        [Lib.NPoco.Column("Billing_Postal_Code")]
        public String BillingPostalCode
        {
            get;
            set;
        }
        /// <summary>
        /// Contact, telephone, fax and email are unvalidated strings, so any text, including null,
        /// is accepted.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Contact")]
        [Lib.NPoco.Column("Contact")]
        public String Contact
        {
            get;
            set;
        }
        /// <summary>
        /// TelephoneNumber and FaxNumber are strings, so formatting such as spaces, dashes and a
        /// leading plus is kept as given.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Telephone_Number")]
        [Lib.NPoco.Column("Telephone_Number")]
        public String TelephoneNumber
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Fax_Number")]
        [Lib.NPoco.Column("Fax_Number")]
        public String FaxNumber
        {
            get;
            set;
        }
        /// <summary>
        /// EmailAddress maps to "Email_Address", and no format check is made on it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        [Lib.NPoco.Column("Email_Address")]
        public String EmailAddress
        {
            get;
            set;
        }
        /// <summary>
        /// Url is stored as a string, not a Uri, so malformed values are not rejected here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Url")]
        [Lib.NPoco.Column("Url")]
        public String Url
        {
            get;
            set;
        }
        /// <summary>
        /// Notes maps to a column of the same name. Like every string property, it starts as null
        /// on a new DTOBasic.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        [Lib.NPoco.Column("Notes")]
        public String Notes
        {
            get;
            set;
        }
        /// <summary>
        /// The miscellaneous fields run from 1 to 25, and each property name drops the underscores:
        /// VendorMiscellaneous1 maps to "Vendor_Miscellaneous_1". Adding a 26th needs a property
        /// here, a line in Compare.IsMatch and the matching column, or IsMatch will ignore it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_1")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_1")]
        public String VendorMiscellaneous1
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_2")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_2")]
        public String VendorMiscellaneous2
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_3")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_3")]
        public String VendorMiscellaneous3
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_4")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_4")]
        public String VendorMiscellaneous4
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_5")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_5")]
        public String VendorMiscellaneous5
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_6")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_6")]
        public String VendorMiscellaneous6
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_7")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_7")]
        public String VendorMiscellaneous7
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_8")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_8")]
        public String VendorMiscellaneous8
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_9")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_9")]
        public String VendorMiscellaneous9
        {
            get;
            set;
        }
        /// <summary>
        /// From 10 onward the suffix has two digits in both names, for example
        /// VendorMiscellaneous10 and "Vendor_Miscellaneous_10". There is no zero padding, so 1 and
        /// 10 differ only by the extra digit.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_10")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_10")]
        public String VendorMiscellaneous10
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_11")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_11")]
        public String VendorMiscellaneous11
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_12")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_12")]
        public String VendorMiscellaneous12
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_13")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_13")]
        public String VendorMiscellaneous13
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_14")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_14")]
        public String VendorMiscellaneous14
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_15")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_15")]
        public String VendorMiscellaneous15
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_16")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_16")]
        public String VendorMiscellaneous16
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_17")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_17")]
        public String VendorMiscellaneous17
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_18")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_18")]
        public String VendorMiscellaneous18
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_19")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_19")]
        public String VendorMiscellaneous19
        {
            get;
            set;
        }
        /// <summary>
        /// VendorMiscellaneous20 maps to "Vendor_Miscellaneous_20". Each of the 25 is a string that
        /// may be null, with no meaning assigned to it in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_20")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_20")]
        public String VendorMiscellaneous20
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_21")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_21")]
        public String VendorMiscellaneous21
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_22")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_22")]
        public String VendorMiscellaneous22
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_23")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_23")]
        public String VendorMiscellaneous23
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_24")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_24")]
        public String VendorMiscellaneous24
        {
            get;
            set;
        }
        /// <summary>
        /// This is the last of the 25 miscellaneous fields, and IsMatch compares it last.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_25")]
        [Lib.NPoco.Column("Vendor_Miscellaneous_25")]
        public String VendorMiscellaneous25
        {
            get;
            set;
        }
        /// <summary>
        /// Makes a shallow copy via MemberwiseClone. With only a Guid and immutable strings,
        /// assigning properties on the copy leaves the original intact.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }
    public partial class Compare
    {
        /// <summary>
        /// Compares all 45 properties in declaration order and returns false at the first
        /// difference, so a GUID mismatch ends the check at once. Strings compare with ==, which is
        /// ordinal and case-sensitive: "abc" and "ABC" differ, and null differs from "". Both
        /// arguments must be non-null.
        /// </summary>
        public static bool IsMatch ( DTOBasic first, DTOBasic second )
        {
            if ( first.GUID != second.GUID ) return false;
            else if ( first.VendorName != second.VendorName ) return false;
            else if ( first.ShippingAddressLine1 != second.ShippingAddressLine1 ) return false;
            else if ( first.ShippingAddressLine2 != second.ShippingAddressLine2 ) return false;
            else if ( first.ShippingCity != second.ShippingCity ) return false;
            else if ( first.ShippingState != second.ShippingState ) return false;
            else if ( first.ShippingCountry != second.ShippingCountry ) return false;
            else if ( first.ShippingPostalCode != second.ShippingPostalCode ) return false;
            else if ( first.BillingAddressLine1 != second.BillingAddressLine1 ) return false;
            else if ( first.BillingAddressLine2 != second.BillingAddressLine2 ) return false;
            else if ( first.BillingCity != second.BillingCity ) return false;
            else if ( first.BillingState != second.BillingState ) return false;
            else if ( first.BillingCountry != second.BillingCountry ) return false;
            else if ( first.BillingPostalCode != second.BillingPostalCode ) return false;
            else if ( first.Contact != second.Contact ) return false;
            else if ( first.TelephoneNumber != second.TelephoneNumber ) return false;
            else if ( first.FaxNumber != second.FaxNumber ) return false;
            else if ( first.EmailAddress != second.EmailAddress ) return false;
            else if ( first.Url != second.Url ) return false;
            else if ( first.Notes != second.Notes ) return false;
            else if ( first.VendorMiscellaneous1 != second.VendorMiscellaneous1 ) return false;
            else if ( first.VendorMiscellaneous2 != second.VendorMiscellaneous2 ) return false;
            else if ( first.VendorMiscellaneous3 != second.VendorMiscellaneous3 ) return false;
            else if ( first.VendorMiscellaneous4 != second.VendorMiscellaneous4 ) return false;
            else if ( first.VendorMiscellaneous5 != second.VendorMiscellaneous5 ) return false;
            else if ( first.VendorMiscellaneous6 != second.VendorMiscellaneous6 ) return false;
            else if ( first.VendorMiscellaneous7 != second.VendorMiscellaneous7 ) return false;
            else if ( first.VendorMiscellaneous8 != second.VendorMiscellaneous8 ) return false;
            else if ( first.VendorMiscellaneous9 != second.VendorMiscellaneous9 ) return false;
            else if ( first.VendorMiscellaneous10 != second.VendorMiscellaneous10 ) return false;
            else if ( first.VendorMiscellaneous11 != second.VendorMiscellaneous11 ) return false;
            else if ( first.VendorMiscellaneous12 != second.VendorMiscellaneous12 ) return false;
            else if ( first.VendorMiscellaneous13 != second.VendorMiscellaneous13 ) return false;
            else if ( first.VendorMiscellaneous14 != second.VendorMiscellaneous14 ) return false;
            else if ( first.VendorMiscellaneous15 != second.VendorMiscellaneous15 ) return false;
            else if ( first.VendorMiscellaneous16 != second.VendorMiscellaneous16 ) return false;
            else if ( first.VendorMiscellaneous17 != second.VendorMiscellaneous17 ) return false;
            else if ( first.VendorMiscellaneous18 != second.VendorMiscellaneous18 ) return false;
            else if ( first.VendorMiscellaneous19 != second.VendorMiscellaneous19 ) return false;
            else if ( first.VendorMiscellaneous20 != second.VendorMiscellaneous20 ) return false;
            else if ( first.VendorMiscellaneous21 != second.VendorMiscellaneous21 ) return false;
            else if ( first.VendorMiscellaneous22 != second.VendorMiscellaneous22 ) return false;
            else if ( first.VendorMiscellaneous23 != second.VendorMiscellaneous23 ) return false;
            else if ( first.VendorMiscellaneous24 != second.VendorMiscellaneous24 ) return false;
            else if ( first.VendorMiscellaneous25 != second.VendorMiscellaneous25 ) return false;
            else return true;
        }
    }

    public partial class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on each call. Its DTOBasic type argument carries the
        /// Vendor table and column attributes, and SchemaName is taken from this namespace.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
