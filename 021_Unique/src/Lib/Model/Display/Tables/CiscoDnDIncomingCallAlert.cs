/*
 * Maps one CiscoDnDIncomingCallAlert row: a text value scoped to a switch by SwitchGUID and keyed
 * by its own GUID. The constructor assigns a new key through the setter, and each setter hands its
 * column name to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoDnDIncomingCallAlert")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDnDIncomingCallAlert : CairsDBRecord<CiscoDnDIncomingCallAlert>
    {
        public CiscoDnDIncomingCallAlert()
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
        /// Free text with no check against a fixed list of values; null is stored and reported like
        /// any other value.
        /// </summary>
        private string _DND_Incoming_Call_Alert;
        [Column("DND_Incoming_Call_Alert")]
        public string DND_Incoming_Call_Alert
        {
            get { return _DND_Incoming_Call_Alert; }
            set { _DND_Incoming_Call_Alert = value; MarkColumnModified("DND_Incoming_Call_Alert"); }
        }
    }
}
