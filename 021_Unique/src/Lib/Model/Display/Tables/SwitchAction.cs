/*
 * Holds one row of SwitchAction, a named action tied to one switch through SwitchGUID. It carries
 * a required byte code CairsAction and an optional byte code SetCategory. The constructor
 * generates the GUID key, and each setter stores its value and then reports its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchAction")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchAction : CairsDBRecord<SwitchAction>
    {
        /// <summary>
        /// A new action gets its key here because AutoIncrement is off. SwitchGUID must still be
        /// set by the caller to tie the action to a switch.
        /// </summary>
        public SwitchAction()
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

        private string _Action_Name;
        [Column("Action_Name")]
        public string Action_Name
        {
            get { return _Action_Name; }
            set { _Action_Name = value; MarkColumnModified("Action_Name"); }
        }

        /// <summary>
        /// CairsAction is a non-nullable byte and always has a value, defaulting to 0 on a new
        /// object. SetCategory is nullable, so it may be left empty.
        /// </summary>
        private byte _CairsAction;
        [Column("CairsAction")]
        public byte CairsAction
        {
            get { return _CairsAction; }
            set { _CairsAction = value; MarkColumnModified("CairsAction"); }
        }

        private byte? _SetCategory;
        [Column("SetCategory")]
        public byte? SetCategory
        {
            get { return _SetCategory; }
            set { _SetCategory = value; MarkColumnModified("SetCategory"); }
        }
    }
}
