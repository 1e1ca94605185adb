/*
 * Gives the VendorInvoiceImportFile_CESTemp table a display-model record. Every property setter
 * passes its column name to MarkColumnModified, inherited from CairsDBRecord. The constructor
 * fills GUID with a fresh Guid.NewGuid value through the property, so that column is already
 * reported as modified when the object is created.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceImportFile_CESTemp")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportFile_CESTemp : CairsDBRecord<VendorInvoiceImportFile_CESTemp>
    {
        public VendorInvoiceImportFile_CESTemp()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Each setter reports its column on every assignment, even when the new value equals
            // the old one.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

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

        private string _Mutual_Import_Path;
        [Column("Mutual_Import_Path")]
        public string Mutual_Import_Path
        {
            get { return _Mutual_Import_Path; }
            set { _Mutual_Import_Path = value; MarkColumnModified("Mutual_Import_Path"); }
        }

        private byte[] _File_Data;
        [Column("File_Data")]
        public byte[] File_Data
        {
            get { return _File_Data; }
            // The array is stored by reference, so later changes to its bytes do not pass through
            // this setter and are not reported.
            set { _File_Data = value; MarkColumnModified("File_Data"); }
        }

        private int? _File_Data_Size;
        [Column("File_Data_Size")]
        public int? File_Data_Size
        {
            get { return _File_Data_Size; }
            set { _File_Data_Size = value; MarkColumnModified("File_Data_Size"); }
        }
    }
}
