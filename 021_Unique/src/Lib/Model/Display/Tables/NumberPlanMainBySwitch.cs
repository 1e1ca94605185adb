/*
 * Maps NumberPlanMainBySwitch, which carries a switch GUID together with the same Cairs_Prefix,
 * Switch_Prefix and Base_Digits columns found on NumberPlanMain. It declares no primary key, and
 * no constructor sets a key. Setters report each change to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NumberPlanMainBySwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class NumberPlanMainBySwitch : CairsDBRecord<NumberPlanMainBySwitch>
    {
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Cairs_Prefix;
        [Column("Cairs_Prefix")]
        public string Cairs_Prefix
        {
            get { return _Cairs_Prefix; }
            set { _Cairs_Prefix = value; MarkColumnModified("Cairs_Prefix"); }
        }

        private string _Switch_Prefix;
        [Column("Switch_Prefix")]
        public string Switch_Prefix
        {
            get { return _Switch_Prefix; }
            set { _Switch_Prefix = value; MarkColumnModified("Switch_Prefix"); }
        }

        /// <summary>
        /// A nullable byte, matching the type of the same column on NumberPlanMain.
        /// </summary>
        private byte? _Base_Digits;
        [Column("Base_Digits")]
        public byte? Base_Digits
        {
            get { return _Base_Digits; }
            set { _Base_Digits = value; MarkColumnModified("Base_Digits"); }
        }
    }
}
