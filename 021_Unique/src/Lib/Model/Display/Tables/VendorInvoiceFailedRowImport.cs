/*
 * Maps one row of the table named VendorInvoiceFailedRowImport, which records a single failed row:
 * the invoice it belongs to, the file name, the row number and a failure message. Unlike most of
 * these records, it has no GUID column of its own, and it declares no PrimaryKey attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceFailedRowImport")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceFailedRowImport : CairsDBRecord<VendorInvoiceFailedRowImport>
    {
        private System.Guid _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

        /// <summary>
        /// Row_Number is a non-nullable int that reads as 0 until set, so an unset number cannot be
        /// told apart from a row numbered 0.
        /// </summary>
        private int _Row_Number;
        [Column("Row_Number")]
        public int Row_Number
        {
            get { return _Row_Number; }
            set { _Row_Number = value; MarkColumnModified("Row_Number"); }
        }

        /// <summary>
        /// Failure_Information_Message is stored as given, and the setter neither trims nor limits
        /// its length.
        /// </summary>
        private string _Failure_Information_Message;
        [Column("Failure_Information_Message")]
        public string Failure_Information_Message
        {
            get { return _Failure_Information_Message; }
            set { _Failure_Information_Message = value; MarkColumnModified("Failure_Information_Message"); }
        }
    }
}
