/*
 * Maps a SetTypeButton row, keyed by its own GUID, that places one physical button of a set type
 * at a position and size and can also set its text colour and alignment. The constructor draws a
 * fresh GUID, so a new object already has a key, and every setter reports its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeButton")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeButton : CairsDBRecord<SetTypeButton>
    {
        /// <summary>
        /// Assigns through the property rather than the field, so GUID is flagged as modified from
        /// the moment the object exists. Any later assignment of GUID replaces this random value.
        /// </summary>
        public SetTypeButton()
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
        /// The Guid of the owning set type. It is not nullable, so every button row carries one.
        /// </summary>
        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// Stored as a byte, so button numbers run from 0 to 255.
        /// </summary>
        private byte _Physical_Button_Number;
        [Column("Physical_Button_Number")]
        public byte Physical_Button_Number
        {
            get { return _Physical_Button_Number; }
            set { _Physical_Button_Number = value; MarkColumnModified("Physical_Button_Number"); }
        }

        private byte _Button_Type;
        [Column("Button_Type")]
        public byte Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        /// <summary>
        /// Position and size are plain ints with no range checks, so negative or zero values pass
        /// to the column unchanged.
        /// </summary>
        private int _LeftPosition;
        [Column("LeftPosition")]
        public int LeftPosition
        {
            get { return _LeftPosition; }
            set { _LeftPosition = value; MarkColumnModified("LeftPosition"); }
        }

        private int _TopPosition;
        [Column("TopPosition")]
        public int TopPosition
        {
            get { return _TopPosition; }
            set { _TopPosition = value; MarkColumnModified("TopPosition"); }
        }

        private int _Width;
        [Column("Width")]
        public int Width
        {
            get { return _Width; }
            set { _Width = value; MarkColumnModified("Width"); }
        }

        private int _Height;
        [Column("Height")]
        public int Height
        {
            get { return _Height; }
            set { _Height = value; MarkColumnModified("Height"); }
        }

        /// <summary>
        /// Both text settings are nullable, so null leaves them unset instead of storing 0.
        /// </summary>
        private int? _Text_Color;
        [Column("Text_Color")]
        public int? Text_Color
        {
            get { return _Text_Color; }
            set { _Text_Color = value; MarkColumnModified("Text_Color"); }
        }

        private short? _Text_Alignment;
        [Column("Text_Alignment")]
        public short? Text_Alignment
        {
            get { return _Text_Alignment; }
            set { _Text_Alignment = value; MarkColumnModified("Text_Alignment"); }
        }
    }
}
