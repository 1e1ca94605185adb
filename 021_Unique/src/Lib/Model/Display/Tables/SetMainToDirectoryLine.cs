/*
 * Maps a SetMainToDirectoryLine row that links a SetMainGUID to a DirectoryLineGUID with an
 * optional Set_Category. Setters store each value and report its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetMainToDirectoryLine")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetMainToDirectoryLine : CairsDBRecord<SetMainToDirectoryLine>
    {
        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        /// <summary>
        /// Set_Category is int?, so a link can have no category, while both Guid columns are
        /// non-nullable and always hold some value.
        /// </summary>
        private int? _Set_Category;
        [Column("Set_Category")]
        public int? Set_Category
        {
            get { return _Set_Category; }
            set { _Set_Category = value; MarkColumnModified("Set_Category"); }
        }
    }
}
