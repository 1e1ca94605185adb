/*
 * Maps a SwitchFeatureCodeCustomFieldList row: one value with display text, help and a sort order.
 * The composite key of CodeFieldGUID plus Value makes each value unique within its CodeFieldGUID.
 * The same Value string may therefore appear under different CodeFieldGUIDs, but only once under
 * each.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeatureCodeCustomFieldList")]
    [PrimaryKey("CodeFieldGUID,Value", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeatureCodeCustomFldList : CairsDBRecord<SwitchFeatureCodeCustomFldList>
    {
        private System.Guid _CodeFieldGUID;
        [Column("CodeFieldGUID")]
        public System.Guid CodeFieldGUID
        {
            get { return _CodeFieldGUID; }
            set { _CodeFieldGUID = value; MarkColumnModified("CodeFieldGUID"); }
        }

        /// <summary>
        /// Value is part of the key and Display_Value is not, so changing the shown text leaves the
        /// row's identity alone, while changing Value changes the key.
        /// </summary>
        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }

        private string _Display_Value;
        [Column("Display_Value")]
        public string Display_Value
        {
            get { return _Display_Value; }
            set { _Display_Value = value; MarkColumnModified("Display_Value"); }
        }

        private int? _Preferred_Sort_Order;
        [Column("Preferred_Sort_Order")]
        public int? Preferred_Sort_Order
        {
            get { return _Preferred_Sort_Order; }
            set { _Preferred_Sort_Order = value; MarkColumnModified("Preferred_Sort_Order"); }
        }

        private string _Help;
        [Column("Help")]
        public string Help
        {
            get { return _Help; }
            set { _Help = value; MarkColumnModified("Help"); }
        }
    }
}
