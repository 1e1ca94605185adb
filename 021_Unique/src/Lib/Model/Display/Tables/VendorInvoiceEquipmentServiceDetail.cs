/*
 * Maps one row of the table named VendorInvoiceEquipmentServiceDetail, pairing invoice header
 * values (number, date, vendor) with a single equipment or service line. Each property stores its
 * value in a private field, and its setter then passes the column name to MarkColumnModified, even
 * when the value is unchanged. Quantities and costs are nullable, so a line may carry any subset
 * of them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceEquipmentServiceDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceEquipmentServiceDetail : CairsDBRecord<VendorInvoiceEquipmentServiceDetail>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private System.DateTime _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        /// <summary>
        /// Install_Date is non-nullable and reads as DateTime.MinValue until set, while Delete_Date
        /// is nullable and stays null for a line with no delete date.
        /// </summary>
        private System.DateTime _Install_Date;
        [Column("Install_Date")]
        public System.DateTime Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private System.DateTime? _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime? Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }

        /// <summary>
        /// Quantity, One_Time_Cost and Recurring_Cost are all decimal?. With C# lifted operators,
        /// Quantity * Recurring_Cost is null whenever either operand is null, so 3 * null gives
        /// null, not 0.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        private decimal? _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal? Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }

        /// <summary>
        /// Equipment_Or_Service_Type is a free string, and no set of allowed values is enforced
        /// here.
        /// </summary>
        private string _Equipment_Or_Service_Type;
        [Column("Equipment_Or_Service_Type")]
        public string Equipment_Or_Service_Type
        {
            get { return _Equipment_Or_Service_Type; }
            set { _Equipment_Or_Service_Type = value; MarkColumnModified("Equipment_Or_Service_Type"); }
        }

        /// <summary>
        /// Vendor_Equipment_Name is a separate column from Equipment_Name, and neither setter
        /// copies one value into the other.
        /// </summary>
        private string _Vendor_Equipment_Name;
        [Column("Vendor_Equipment_Name")]
        public string Vendor_Equipment_Name
        {
            get { return _Vendor_Equipment_Name; }
            set { _Vendor_Equipment_Name = value; MarkColumnModified("Vendor_Equipment_Name"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
