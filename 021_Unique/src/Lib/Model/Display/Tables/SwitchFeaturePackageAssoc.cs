/*
 * Maps a SwitchFeaturePackageAssociation row that links a code to a package under a software load.
 * The key lists Code_GUID, Package_GUID and Software_Load_GUID in a different order from the
 * properties. It covers every column, so a row carries no data beyond its identity, and each
 * triple appears once.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeaturePackageAssociation")]
    [PrimaryKey("Code_GUID,Package_GUID,Software_Load_GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeaturePackageAssoc : CairsDBRecord<SwitchFeaturePackageAssoc>
    {
        private System.Guid _Package_GUID;
        [Column("Package_GUID")]
        public System.Guid Package_GUID
        {
            get { return _Package_GUID; }
            set { _Package_GUID = value; MarkColumnModified("Package_GUID"); }
        }

        private System.Guid _Software_Load_GUID;
        [Column("Software_Load_GUID")]
        public System.Guid Software_Load_GUID
        {
            get { return _Software_Load_GUID; }
            set { _Software_Load_GUID = value; MarkColumnModified("Software_Load_GUID"); }
        }

        private System.Guid _Code_GUID;
        [Column("Code_GUID")]
        public System.Guid Code_GUID
        {
            get { return _Code_GUID; }
            set { _Code_GUID = value; MarkColumnModified("Code_GUID"); }
        }
    }
}
