/*
 * Carries rows read from BillingAccountAddressView, combining a billing account's GUID and
 * Account_Number with address fields: street, city, state or province, zip, zip-plus-four and
 * address type. Unlike the keyed classes, it declares no PrimaryKey and no constructor, so
 * creating an instance generates no GUID. Each setter still stores its field and reports the
 * matching column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountAddressView")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountAddressView : CairsDBRecord<BillingAccountAddressView>
    {
        /// <summary>
        /// BillingAccountGUID is nullable here while AddressGUID is not, so a row can carry an
        /// address with no billing account value.
        /// </summary>
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid _AddressGUID;
        [Column("AddressGUID")]
        public System.Guid AddressGUID
        {
            get { return _AddressGUID; }
            set { _AddressGUID = value; MarkColumnModified("AddressGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// The address parts are independent strings with no format or presence checks. Any of them
        /// may be null or empty.
        /// </summary>
        private string _Street;
        [Column("Street")]
        public string Street
        {
            get { return _Street; }
            set { _Street = value; MarkColumnModified("Street"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        private string _State_Province;
        [Column("State_Province")]
        public string State_Province
        {
            get { return _State_Province; }
            set { _State_Province = value; MarkColumnModified("State_Province"); }
        }

        private string _Zip;
        [Column("Zip")]
        public string Zip
        {
            get { return _Zip; }
            set { _Zip = value; MarkColumnModified("Zip"); }
        }

        /// <summary>
        /// ZipPlus4 is stored as a separate string from Zip, and no code here joins the two.
        /// </summary>
        private string _ZipPlus4;
        [Column("ZipPlus4")]
        public string ZipPlus4
        {
            get { return _ZipPlus4; }
            set { _ZipPlus4 = value; MarkColumnModified("ZipPlus4"); }
        }

        /// <summary>
        /// Address_Type is free text here, not a numeric code like the byte columns in
        /// BillingAccount.
        /// </summary>
        private string _Address_Type;
        [Column("Address_Type")]
        public string Address_Type
        {
            get { return _Address_Type; }
            set { _Address_Type = value; MarkColumnModified("Address_Type"); }
        }
    }
}
