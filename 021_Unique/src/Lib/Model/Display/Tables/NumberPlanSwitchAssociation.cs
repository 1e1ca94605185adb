/*
 * Maps NumberPlanSwitchAssociation, a row linking one number plan to one switch under its own
 * generated GUID key, with an optional dial length for that switch. Setters store values and
 * report the column to MarkColumnModified. Both GUID references are non-nullable, so every link
 * names a plan and a switch.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NumberPlanSwitchAssociation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NumberPlanSwitchAssociation : CairsDBRecord<NumberPlanSwitchAssociation>
    {
        public NumberPlanSwitchAssociation()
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

        private System.Guid _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// A nullable byte, so the length can be left unset on this link. No code here falls back
        /// to NumberPlanMain.Dial_Length when it is null.
        /// </summary>
        private byte? _Dial_Length_In_Switch;
        [Column("Dial_Length_In_Switch")]
        public byte? Dial_Length_In_Switch
        {
            get { return _Dial_Length_In_Switch; }
            set { _Dial_Length_In_Switch = value; MarkColumnModified("Dial_Length_In_Switch"); }
        }
    }
}
