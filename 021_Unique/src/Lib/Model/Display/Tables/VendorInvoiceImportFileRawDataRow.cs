/*
 * Maps one line of an import file to the VendorInvoiceImportFileRawDataRow table: its row number,
 * the text of the row, a byte processing status and an optional failure message, tied to its file
 * by VendorInvoiceImportFileGUID. The constructor gives every new object its own GUID key. Each
 * setter stores the value and then reports the column name to MarkColumnModified in the
 * CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceImportFileRawDataRow")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportFileRawDataRow : CairsDBRecord<VendorInvoiceImportFileRawDataRow>
    {
        /// <summary>
        /// The key is assigned through the property rather than the field, so a newly built record
        /// already has the GUID column marked modified. Because AutoIncrement is false, NPoco takes
        /// the key from the object on insert.
        /// </summary>
        public VendorInvoiceImportFileRawDataRow()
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

        private System.Guid _VendorInvoiceImportFileGUID;
        [Column("VendorInvoiceImportFileGUID")]
        public System.Guid VendorInvoiceImportFileGUID
        {
            get { return _VendorInvoiceImportFileGUID; }
            set { _VendorInvoiceImportFileGUID = value; MarkColumnModified("VendorInvoiceImportFileGUID"); }
        }

        /// <summary>
        /// Row_Number has no range check; 0 is both the default and a storable value, so an unset
        /// row cannot be told apart from row 0.
        /// </summary>
        private int _Row_Number;
        [Column("Row_Number")]
        public int Row_Number
        {
            get { return _Row_Number; }
            set { _Row_Number = value; MarkColumnModified("Row_Number"); }
        }

        private string _Row_Data;
        [Column("Row_Data")]
        public string Row_Data
        {
            get { return _Row_Data; }
            set { _Row_Data = value; MarkColumnModified("Row_Data"); }
        }

        /// <summary>
        /// A non-nullable byte, so the status is 0 until assigned.
        /// </summary>
        private byte _Process_Status;
        [Column("Process_Status")]
        public byte Process_Status
        {
            get { return _Process_Status; }
            set { _Process_Status = value; MarkColumnModified("Process_Status"); }
        }

        /// <summary>
        /// Null by default and stays null unless a failure text is assigned.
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
