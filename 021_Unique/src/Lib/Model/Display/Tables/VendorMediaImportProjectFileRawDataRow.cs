/*
 * Stores one raw-data row under its own GUID key and links it to a file record through
 * VendorMediaImportProjectFileGUID. Row_Number and Row_Data hold the row's position and text.
 * Import_Group_GUID, Import_Processed and Failed_Status are nullable or string fields that stay
 * null until they are assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// PrimaryKey with AutoIncrement = false means the database does not generate the key, so the
    /// value must come from this object, and the constructor supplies one.
    /// </summary>
    [Serializable]
    [TableName("VendorMediaImportProjectFileRawDataRow")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectFileRawDataRow : CairsDBRecord<VendorMediaImportProjectFileRawDataRow>
    {
        /// <summary>
        /// Assigns a fresh GUID through the property, so even an otherwise empty new record has a
        /// distinct key and MarkColumnModified("GUID") has already run.
        /// </summary>
        public VendorMediaImportProjectFileRawDataRow()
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

        private System.Guid _VendorMediaImportProjectFileGUID;
        [Column("VendorMediaImportProjectFileGUID")]
        public System.Guid VendorMediaImportProjectFileGUID
        {
            get { return _VendorMediaImportProjectFileGUID; }
            set { _VendorMediaImportProjectFileGUID = value; MarkColumnModified("VendorMediaImportProjectFileGUID"); }
        }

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

        private System.Guid? _Import_Group_GUID;
        [Column("Import_Group_GUID")]
        public System.Guid? Import_Group_GUID
        {
            get { return _Import_Group_GUID; }
            set { _Import_Group_GUID = value; MarkColumnModified("Import_Group_GUID"); }
        }

        private bool? _Import_Processed;
        [Column("Import_Processed")]
        public bool? Import_Processed
        {
            get { return _Import_Processed; }
            set { _Import_Processed = value; MarkColumnModified("Import_Processed"); }
        }

        /// <summary>
        /// Failed_Status appears on this record but not on VendorMediaImportProjectFileRawDataList.
        /// Because it is a string, both null and empty are possible values.
        /// </summary>
        private string _Failed_Status;
        [Column("Failed_Status")]
        public string Failed_Status
        {
            get { return _Failed_Status; }
            set { _Failed_Status = value; MarkColumnModified("Failed_Status"); }
        }
    }
}
