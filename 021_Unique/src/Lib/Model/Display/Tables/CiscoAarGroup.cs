/*
 * Maps one CiscoAarGroup row, which names an AAR group and links it to a switch through
 * SwitchGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoAarGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoAarGroup : CairsDBRecord<CiscoAarGroup>
    {
        /// <summary>
        /// Assigns a new key at construction through the setter, so GUID counts as a modified
        /// column from the start.
        /// </summary>
        public CiscoAarGroup()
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

        /// <summary>
        /// The constructor does not assign this; callers set it before the row refers to anything.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _AAR_Group;
        [Column("AAR_Group")]
        public string AAR_Group
        {
            get { return _AAR_Group; }
            set { _AAR_Group = value; MarkColumnModified("AAR_Group"); }
        }
    }
}
