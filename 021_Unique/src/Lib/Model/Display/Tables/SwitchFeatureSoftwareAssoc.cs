/*
 * Maps a SwitchFeatureSoftwareAssociation row linking a code to a software load. Both columns form
 * the composite key, so each code and load pair appears once and the record holds nothing else.
 * Unlike SwitchFeaturePackageAssoc, it has no Package_GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeatureSoftwareAssociation")]
    [PrimaryKey("Code_GUID,Software_Load_GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeatureSoftwareAssoc : CairsDBRecord<SwitchFeatureSoftwareAssoc>
    {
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
