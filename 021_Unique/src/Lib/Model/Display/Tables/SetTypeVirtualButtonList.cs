/*
 * Maps rows of SetTypeVirtualButtonList, each carrying a GUID, a switch type, a button type and a
 * virtual button number. No PrimaryKey attribute is declared, so this type names no key column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeVirtualButtonList")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeVirtualButtonList : CairsDBRecord<SetTypeVirtualButtonList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private byte _SwitchType;
        [Column("SwitchType")]
        public byte SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        private byte _Button_Type;
        [Column("Button_Type")]
        public byte Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        /// <summary>
        /// A short, matching the type of Virtual_Button_Number in SetTypeVirtualButton, so values
        /// copied between them need no cast.
        /// </summary>
        private short _Virtual_Button_Number;
        [Column("Virtual_Button_Number")]
        public short Virtual_Button_Number
        {
            get { return _Virtual_Button_Number; }
            set { _Virtual_Button_Number = value; MarkColumnModified("Virtual_Button_Number"); }
        }
    }
}
