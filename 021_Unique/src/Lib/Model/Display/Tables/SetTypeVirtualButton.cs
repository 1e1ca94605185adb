/*
 * Maps a SetTypeVirtualButton row, keyed by its own GUID, that places a numbered virtual button in
 * a group. The row points at both a physical button and a switch-type entry. The constructor
 * creates the key, and setters report each change to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeVirtualButton")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeVirtualButton : CairsDBRecord<SetTypeVirtualButton>
    {
        /// <summary>
        /// Goes through the GUID setter, so the generated key is marked modified on every new
        /// object.
        /// </summary>
        public SetTypeVirtualButton()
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
        /// Both links are non-nullable Guids, so every row holds a value for each, defaulting to
        /// empty until assigned.
        /// </summary>
        private System.Guid _SetTypeButtonGUID;
        [Column("SetTypeButtonGUID")]
        public System.Guid SetTypeButtonGUID
        {
            get { return _SetTypeButtonGUID; }
            set { _SetTypeButtonGUID = value; MarkColumnModified("SetTypeButtonGUID"); }
        }

        private System.Guid _SetTypeBySwitchTypeGUID;
        [Column("SetTypeBySwitchTypeGUID")]
        public System.Guid SetTypeBySwitchTypeGUID
        {
            get { return _SetTypeBySwitchTypeGUID; }
            set { _SetTypeBySwitchTypeGUID = value; MarkColumnModified("SetTypeBySwitchTypeGUID"); }
        }

        private byte _Button_Type;
        [Column("Button_Type")]
        public byte Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        /// <summary>
        /// A short, so virtual numbers span -32768 to 32767, wider than the byte
        /// Physical_Button_Number in SetTypeButton.
        /// </summary>
        private short _Virtual_Button_Number;
        [Column("Virtual_Button_Number")]
        public short Virtual_Button_Number
        {
            get { return _Virtual_Button_Number; }
            set { _Virtual_Button_Number = value; MarkColumnModified("Virtual_Button_Number"); }
        }

        /// <summary>
        /// A byte group number, limited to 0 through 255.
        /// </summary>
        private byte _Group_Number;
        [Column("Group_Number")]
        public byte Group_Number
        {
            get { return _Group_Number; }
            set { _Group_Number = value; MarkColumnModified("Group_Number"); }
        }
    }
}
