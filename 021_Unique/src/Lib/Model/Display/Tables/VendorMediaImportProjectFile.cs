/*
 * Maps the VendorMediaImportProjectFile table, keyed on GUID with AutoIncrement off. Each row
 * records one file's project-group Guid, local path, file name, import date, status code, record
 * counts and total cost. The constructor assigns a new Guid, and each setter stores its value
 * before calling MarkColumnModified with the column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportProjectFile")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectFile : CairsDBRecord<VendorMediaImportProjectFile>
    {
        /// <summary>
        /// A fresh Guid is assigned through the setter, so a new file row has its key before
        /// insert; rows read by the mapper have it replaced by the stored value.
        /// </summary>
        public VendorMediaImportProjectFile()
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

        private System.Guid _VendorMediaImportProjectGroupGUID;
        [Column("VendorMediaImportProjectGroupGUID")]
        public System.Guid VendorMediaImportProjectGroupGUID
        {
            get { return _VendorMediaImportProjectGroupGUID; }
            set { _VendorMediaImportProjectGroupGUID = value; MarkColumnModified("VendorMediaImportProjectGroupGUID"); }
        }

        private string _Local_File_Path;
        [Column("Local_File_Path")]
        public string Local_File_Path
        {
            get { return _Local_File_Path; }
            set { _Local_File_Path = value; MarkColumnModified("Local_File_Path"); }
        }

        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

        private System.DateTime? _Import_Date;
        [Column("Import_Date")]
        public System.DateTime? Import_Date
        {
            get { return _Import_Date; }
            set { _Import_Date = value; MarkColumnModified("Import_Date"); }
        }

        /// <summary>
        /// Status is a nullable byte, so it can hold null or any value from 0 to 255; the class
        /// attaches no meaning to those values.
        /// </summary>
        private byte? _Status;
        [Column("Status")]
        public byte? Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// The three counts are independent nullable ints, and nothing here keeps
        /// Record_Import_Count plus Import_Fail_Count equal to Record_Upload_Count. A row with 10
        /// uploaded, 7 imported and 2 failed is accepted as is.
        /// </summary>
        private int? _Record_Upload_Count;
        [Column("Record_Upload_Count")]
        public int? Record_Upload_Count
        {
            get { return _Record_Upload_Count; }
            set { _Record_Upload_Count = value; MarkColumnModified("Record_Upload_Count"); }
        }

        private int? _Record_Import_Count;
        [Column("Record_Import_Count")]
        public int? Record_Import_Count
        {
            get { return _Record_Import_Count; }
            set { _Record_Import_Count = value; MarkColumnModified("Record_Import_Count"); }
        }

        private int? _Import_Fail_Count;
        [Column("Import_Fail_Count")]
        public int? Import_Fail_Count
        {
            get { return _Import_Fail_Count; }
            set { _Import_Fail_Count = value; MarkColumnModified("Import_Fail_Count"); }
        }

        /// <summary>
        /// Total_Cost is stored as given and is not summed from any other column of this row.
        /// </summary>
        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }
    }
}
