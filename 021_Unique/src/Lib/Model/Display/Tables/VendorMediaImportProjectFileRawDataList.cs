/*
 * Carries a VendorMediaImportProjectFileRawDataList row. It puts the project, group and file GUIDs
 * next to the row fields also found on VendorMediaImportProjectFileRawDataRow, leaving out
 * Failed_Status. Under NPoco's ExplicitColumns rule only the Column-tagged properties are mapped,
 * so the private backing fields are not columns of their own. Every setter hands its column name
 * to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No primary key is declared and no constructor assigns GUID, so GUID stays Guid.Empty until
    /// it is set.
    /// </summary>
    [Serializable]
    [TableName("VendorMediaImportProjectFileRawDataList")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectFileRawDataList : CairsDBRecord<VendorMediaImportProjectFileRawDataList>
    {
        private System.Guid _ProjectGUID;
        [Column("ProjectGUID")]
        public System.Guid ProjectGUID
        {
            get { return _ProjectGUID; }
            set { _ProjectGUID = value; MarkColumnModified("ProjectGUID"); }
        }

        private System.Guid _GroupGUID;
        [Column("GroupGUID")]
        public System.Guid GroupGUID
        {
            get { return _GroupGUID; }
            set { _GroupGUID = value; MarkColumnModified("GroupGUID"); }
        }

        private System.Guid _FileGUID;
        [Column("FileGUID")]
        public System.Guid FileGUID
        {
            get { return _FileGUID; }
            set { _FileGUID = value; MarkColumnModified("FileGUID"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Row_Number is a plain int, so an unset row number reads 0, not null, and cannot be told
        /// apart from a stored 0.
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

        private System.Guid? _Import_Group_GUID;
        [Column("Import_Group_GUID")]
        public System.Guid? Import_Group_GUID
        {
            get { return _Import_Group_GUID; }
            set { _Import_Group_GUID = value; MarkColumnModified("Import_Group_GUID"); }
        }

        /// <summary>
        /// Import_Processed has three states (null, true and false), so readers must handle null
        /// separately rather than treat it as false.
        /// </summary>
        private bool? _Import_Processed;
        [Column("Import_Processed")]
        public bool? Import_Processed
        {
            get { return _Import_Processed; }
            set { _Import_Processed = value; MarkColumnModified("Import_Processed"); }
        }
    }
}
