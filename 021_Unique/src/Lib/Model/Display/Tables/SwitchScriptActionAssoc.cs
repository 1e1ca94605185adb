/*
 * Maps a SwitchScriptActionAssoc row placing a SwitchActionGUID within a SwitchScriptGUID at the
 * position given by Process_Order, keyed by its own GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchScriptActionAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptActionAssoc : CairsDBRecord<SwitchScriptActionAssoc>
    {
        /// <summary>
        /// Assigns a random GUID key through the setter, so each new instance starts with a
        /// distinct key that has already been passed to MarkColumnModified.
        /// </summary>
        public SwitchScriptActionAssoc()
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

        private System.Guid _SwitchActionGUID;
        [Column("SwitchActionGUID")]
        public System.Guid SwitchActionGUID
        {
            get { return _SwitchActionGUID; }
            set { _SwitchActionGUID = value; MarkColumnModified("SwitchActionGUID"); }
        }

        private System.Guid _SwitchScriptGUID;
        [Column("SwitchScriptGUID")]
        public System.Guid SwitchScriptGUID
        {
            get { return _SwitchScriptGUID; }
            set { _SwitchScriptGUID = value; MarkColumnModified("SwitchScriptGUID"); }
        }

        /// <summary>
        /// Process_Order starts at 0. The class does not check for duplicate or missing positions
        /// within a script.
        /// </summary>
        private int _Process_Order;
        [Column("Process_Order")]
        public int Process_Order
        {
            get { return _Process_Order; }
            set { _Process_Order = value; MarkColumnModified("Process_Order"); }
        }
    }
}
