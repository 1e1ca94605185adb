/*
 * Holds one VendorMediaImportProjectFileList row as three GUID columns that link a file to a
 * project and a group. Each setter stores its value and then passes MarkColumnModified the same
 * string as its Column attribute, so renaming a column means changing both strings.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute and no constructor are declared, so each GUID reads Guid.Empty until
    /// it is assigned.
    /// </summary>
    [Serializable]
    [TableName("VendorMediaImportProjectFileList")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectFileList : CairsDBRecord<VendorMediaImportProjectFileList>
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
    }
}
