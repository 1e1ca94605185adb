/*
 * Maps a SetButton row: a GUID key generated in the constructor, a SetGUID column and three byte
 * columns for the button's number, type and channel. Each setter stores its value and then reports
 * its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetButton")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetButton : CairsDBRecord<SetButton>
    {
        public SetButton()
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
        /// SetGUID is not declared in the PrimaryKey attribute, so several rows can hold the same
        /// SetGUID; only GUID is named as the key.
        /// </summary>
        private System.Guid _SetGUID;
        [Column("SetGUID")]
        public System.Guid SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        /// <summary>
        /// Button_Number, Button_Type and Button_Channel are bytes, so each holds only values from
        /// 0 to 255.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private byte _Button_Type;
        [Column("Button_Type")]
        public byte Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        private byte _Button_Channel;
        [Column("Button_Channel")]
        public byte Button_Channel
        {
            get { return _Button_Channel; }
            set { _Button_Channel = value; MarkColumnModified("Button_Channel"); }
        }
    }
}
