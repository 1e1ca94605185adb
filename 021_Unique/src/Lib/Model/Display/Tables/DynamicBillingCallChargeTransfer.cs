/*
 * Maps rows of DynamicBillingCallChargeTransfer. Each row pairs a from side and a to side, each
 * with an account number, organization name and total amount, with directory and commercial
 * numbers, vendor, invoice and call type. No PrimaryKey attribute is declared. Unlike the types
 * that generate their GUID in a constructor, GUID here starts as Guid.Empty until assigned. Every
 * setter writes the backing field and then calls MarkColumnModified with the same text as its
 * Column attribute, so the two strings must change together if a column is renamed.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DynamicBillingCallChargeTransfer")]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingCallChargeTransfer : CairsDBRecord<DynamicBillingCallChargeTransfer>
    {
        /// <summary>
        /// A new instance holds Guid.Empty here, because nothing in this class fills the GUID.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Transfer_From_Account_Number;
        [Column("Transfer_From_Account_Number")]
        public string Transfer_From_Account_Number
        {
            get { return _Transfer_From_Account_Number; }
            set { _Transfer_From_Account_Number = value; MarkColumnModified("Transfer_From_Account_Number"); }
        }

        private string _Transfer_From_Organization_Name;
        [Column("Transfer_From_Organization_Name")]
        public string Transfer_From_Organization_Name
        {
            get { return _Transfer_From_Organization_Name; }
            set { _Transfer_From_Organization_Name = value; MarkColumnModified("Transfer_From_Organization_Name"); }
        }

        /// <summary>
        /// The amounts are non-nullable decimals, so an unset amount reads as 0 and the object
        /// cannot tell it apart from a real zero.
        /// </summary>
        private decimal _Transfer_From_Total_Amount;
        [Column("Transfer_From_Total_Amount")]
        public decimal Transfer_From_Total_Amount
        {
            get { return _Transfer_From_Total_Amount; }
            set { _Transfer_From_Total_Amount = value; MarkColumnModified("Transfer_From_Total_Amount"); }
        }

        private string _Transfer_To_Account_Number;
        [Column("Transfer_To_Account_Number")]
        public string Transfer_To_Account_Number
        {
            get { return _Transfer_To_Account_Number; }
            set { _Transfer_To_Account_Number = value; MarkColumnModified("Transfer_To_Account_Number"); }
        }

        private string _Transfer_To_Organization_Name;
        [Column("Transfer_To_Organization_Name")]
        public string Transfer_To_Organization_Name
        {
            get { return _Transfer_To_Organization_Name; }
            set { _Transfer_To_Organization_Name = value; MarkColumnModified("Transfer_To_Organization_Name"); }
        }

        /// <summary>
        /// This is independent of Transfer_From_Total_Amount. Nothing in the class keeps the two
        /// equal or derives one from the other.
        /// </summary>
        private decimal _Transfer_To_Total_Amount;
        [Column("Transfer_To_Total_Amount")]
        public decimal Transfer_To_Total_Amount
        {
            get { return _Transfer_To_Total_Amount; }
            set { _Transfer_To_Total_Amount = value; MarkColumnModified("Transfer_To_Total_Amount"); }
        }

        /// <summary>
        /// Numbers are kept as strings, so a value such as 0123 keeps its leading zero, which a
        /// numeric type would drop.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Commercial_Number;
        [Column("Commercial_Number")]
        public string Commercial_Number
        {
            get { return _Commercial_Number; }
            set { _Commercial_Number = value; MarkColumnModified("Commercial_Number"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }
    }
}
