/*
 * Maps a StandardButton row tied to a set device by StandardSetDeviceGUID and, optionally, to a
 * directory by StandardDirectoryGUID. The constructor assigns a fresh client-side GUID because the
 * database does not generate the key. VersionStamp is mapped as a row-version column for NPoco's
 * concurrency check rather than as an ordinary column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardButton")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardButton : CairsDBRecord<StandardButton>
    {
        public StandardButton()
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

        private bool _Is_Primary;
        [Column("Is_Primary")]
        public bool Is_Primary
        {
            get { return _Is_Primary; }
            set { _Is_Primary = value; MarkColumnModified("Is_Primary"); }
        }

        /// <summary>
        /// short? allows -32768 to 32767 or null, while Button_Type is a non-nullable byte from 0
        /// to 255.
        /// </summary>
        private short? _Button_Number;
        [Column("Button_Number")]
        public short? Button_Number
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

        /// <summary>
        /// Channel and expansion group are both nullable ints, independent of each other.
        /// </summary>
        private int? _Button_Channel;
        [Column("Button_Channel")]
        public int? Button_Channel
        {
            get { return _Button_Channel; }
            set { _Button_Channel = value; MarkColumnModified("Button_Channel"); }
        }

        private int? _Expansion_Group_Number;
        [Column("Expansion_Group_Number")]
        public int? Expansion_Group_Number
        {
            get { return _Expansion_Group_Number; }
            set { _Expansion_Group_Number = value; MarkColumnModified("Expansion_Group_Number"); }
        }

        private System.Guid _StandardSetDeviceGUID;
        [Column("StandardSetDeviceGUID")]
        public System.Guid StandardSetDeviceGUID
        {
            get { return _StandardSetDeviceGUID; }
            set { _StandardSetDeviceGUID = value; MarkColumnModified("StandardSetDeviceGUID"); }
        }

        private System.Guid? _StandardDirectoryGUID;
        [Column("StandardDirectoryGUID")]
        public System.Guid? StandardDirectoryGUID
        {
            get { return _StandardDirectoryGUID; }
            set { _StandardDirectoryGUID = value; MarkColumnModified("StandardDirectoryGUID"); }
        }

        /// <summary>
        /// NPoco adds this version to the WHERE clause of an update, so an update against a row
        /// changed since it was read matches nothing. The setter skips MarkColumnModified, unlike
        /// every other setter here.
        /// </summary>
        private long _VersionStamp;
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            // A plain assignment lets the mapper load the stored version into the object after a
            // read.
            set { _VersionStamp = value; }
        }
    }
}
