/*
 * Maps one row of BillingValidation into a serializable record linking an invoice, a customer code
 * and a subscriber to a total amount and a validation flag with its date. Each setter stores its
 * value and then calls MarkColumnModified with the column name. No rule in this class ties the
 * flag to the date or the text to the GUIDs.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingValidation")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingValidation : CairsDBRecord<BillingValidation>
    {
        /// <summary>
        /// All three GUIDs are nullable, so a row may lack any of the invoice, customer code or
        /// subscriber links.
        /// </summary>
        private System.Guid? _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid? VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// Customer_Code, Invoice_Number and Subscriber_Name are display text kept beside the GUIDs
        /// above. Changing one does not touch its GUID.
        /// </summary>
        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private decimal? _Total_Amount;
        [Column("Total_Amount")]
        public decimal? Total_Amount
        {
            get { return _Total_Amount; }
            set { _Total_Amount = value; MarkColumnModified("Total_Amount"); }
        }

        /// <summary>
        /// Validated is a non-nullable bool that reads false until it is set. Validated_Date is
        /// nullable and set separately, so true with a null date, or false with a date, can both
        /// occur.
        /// </summary>
        private bool _Validated;
        [Column("Validated")]
        public bool Validated
        {
            get { return _Validated; }
            set { _Validated = value; MarkColumnModified("Validated"); }
        }

        private System.DateTime? _Validated_Date;
        [Column("Validated_Date")]
        public System.DateTime? Validated_Date
        {
            get { return _Validated_Date; }
            set { _Validated_Date = value; MarkColumnModified("Validated_Date"); }
        }

        private string _Subscriber_Name;
        [Column("Subscriber_Name")]
        public string Subscriber_Name
        {
            get { return _Subscriber_Name; }
            set { _Subscriber_Name = value; MarkColumnModified("Subscriber_Name"); }
        }
    }
}
