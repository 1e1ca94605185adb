/*
 * Maps rows of BillingPeriodNumberAggregate to objects tied to a billing run by BillingRunGUID.
 * Each row holds text fields for customer, item, invoice, call type, vendor, organization, device,
 * tracking number and tariff, plus a total amount and a detail flag. It also carries optional
 * GUIDs for vendor, organization and customer code. The constructor assigns a new key, and every
 * setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodNumberAggregate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodNumberAggregate : CairsDBRecord<BillingPeriodNumberAggregate>
    {
        /// <summary>
        /// The key is not auto-incremented, so a new Guid is generated here. Assigning it through
        /// the property means GUID is already reported as modified on a brand-new object.
        /// </summary>
        public BillingPeriodNumberAggregate()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Unlike the three lookup GUIDs at the end of the class, BillingRunGUID is non-nullable
        /// and cannot be null. The constructor does not set it, so callers must assign the run
        /// explicitly.
        /// </summary>
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        /// <summary>
        /// Customer_Code is kept as text alongside the nullable CustomerCodeGUID below. Neither
        /// value is filled from the other, so keeping them consistent is up to whoever assigns
        /// them.
        /// </summary>
        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// The invoice number is a string, so values with leading zeros or letters keep their exact
        /// form. Invoice_Date is nullable and independent of it.
        /// </summary>
        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private System.DateTime? _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime? Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        /// <summary>
        /// Item_Type is a nullable byte, so null is distinct from 0. The setter accepts any value
        /// from 0 to 255 without checking it.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Device_Type;
        [Column("Device_Type")]
        public string Device_Type
        {
            get { return _Device_Type; }
            set { _Device_Type = value; MarkColumnModified("Device_Type"); }
        }

        private string _Purchase_Tracking_Number;
        [Column("Purchase_Tracking_Number")]
        public string Purchase_Tracking_Number
        {
            get { return _Purchase_Tracking_Number; }
            set { _Purchase_Tracking_Number = value; MarkColumnModified("Purchase_Tracking_Number"); }
        }

        private string _Tariff;
        [Column("Tariff")]
        public string Tariff
        {
            get { return _Tariff; }
            set { _Tariff = value; MarkColumnModified("Tariff"); }
        }

        /// <summary>
        /// Total_Amount is a non-nullable decimal, so an unassigned instance reports 0 rather than
        /// null. Decimal keeps exact amounts such as 19.99 without binary rounding.
        /// </summary>
        private decimal _Total_Amount;
        [Column("Total_Amount")]
        public decimal Total_Amount
        {
            get { return _Total_Amount; }
            set { _Total_Amount = value; MarkColumnModified("Total_Amount"); }
        }

        /// <summary>
        /// Has_Detail is a stored flag that defaults to false, and the class never derives it from
        /// any other property.
        /// </summary>
        private bool _Has_Detail;
        [Column("Has_Detail")]
        public bool Has_Detail
        {
            get { return _Has_Detail; }
            set { _Has_Detail = value; MarkColumnModified("Has_Detail"); }
        }

        /// <summary>
        /// Vendor_Name and Organization_Name are text fields that sit next to these nullable GUIDs.
        /// Null here means no linked record is set, and nothing checks that a name and its GUID
        /// refer to the same record.
        /// </summary>
        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }
    }
}
