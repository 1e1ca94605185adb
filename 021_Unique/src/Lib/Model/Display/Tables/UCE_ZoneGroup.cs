/*
 * Maps one row of UCE_ZoneGroups, a key plus a Zone_Group name, with setters that report each
 * changed column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_ZoneGroups")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_ZoneGroup : CairsDBRecord<UCE_ZoneGroup>
    {
        public UCE_ZoneGroup()
        {
            // The key is generated here because auto-increment is off for it in the PrimaryKey
            // attribute.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Zone_Group;
        [Column("Zone_Group")]
        public string Zone_Group
        {
            get { return _Zone_Group; }
            set { _Zone_Group = value; MarkColumnModified("Zone_Group"); }
        }
    }
}
