/*
 * Maps one row of UCE_RateGroups, a key plus a Rate_Group name, with setters that report each
 * changed column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_RateGroups")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_RateGroup : CairsDBRecord<UCE_RateGroup>
    {
        public UCE_RateGroup()
        {
            // A new group gets a fresh key here, so it does not start as Guid.Empty like the other
            // Guid columns in these classes.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Rate_Group;
        [Column("Rate_Group")]
        public string Rate_Group
        {
            get { return _Rate_Group; }
            set { _Rate_Group = value; MarkColumnModified("Rate_Group"); }
        }
    }
}
