/*
 * Holds one row of UCE_DigitsToAdd: its own key, a SwitchGUID, a disable flag and a description.
 * Each setter stores the value and then reports the column name, so the base record is told which
 * columns changed.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_DigitsToAdd")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_DigitsToAdd : CairsDBRecord<UCE_DigitsToAdd>
    {
        public UCE_DigitsToAdd()
        {
            // The key is set in code because auto-increment is turned off for it; without this
            // line a new row would carry Guid.Empty.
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

        private bool _Disable;
        [Column("Disable")]
        public bool Disable
        {
            get { return _Disable; }
            set { _Disable = value; MarkColumnModified("Disable"); }
        }

        private string _Dial_Code_Description;
        [Column("Dial_Code_Description")]
        public string Dial_Code_Description
        {
            get { return _Dial_Code_Description; }
            set { _Dial_Code_Description = value; MarkColumnModified("Dial_Code_Description"); }
        }
    }
}
