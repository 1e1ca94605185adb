/*
 * Maps one CiscoDnDOption row, a per-switch text option keyed by its own GUID. The constructor
 * generates the key through the setter, so it is reported as modified at once, and every setter
 * reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoDnDOption")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDnDOption : CairsDBRecord<CiscoDnDOption>
    {
        public CiscoDnDOption()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// No validation; any string, including null, is stored and reported.
        /// </summary>
        private string _DND_Option;
        [Column("DND_Option")]
        public string DND_Option
        {
            get { return _DND_Option; }
            set { _DND_Option = value; MarkColumnModified("DND_Option"); }
        }
    }
}
