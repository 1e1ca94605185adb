/*
 * Maps a PrimaryNumberOnSetCisco row. It carries the same GUID, directory number and button fields
 * as PrimaryNumberOnSet, but identifies the device by MAC address instead of port name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PrimaryNumberOnSetCisco")]
    [ExplicitColumns]
    [DisplayModel]
    public class PrimaryNumberOnSetCisco : CairsDBRecord<PrimaryNumberOnSetCisco>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// This is an int, where PrimaryNumberOnSet uses a byte, so values above 255 fit here;
        /// copying them into the other record needs a cast.
        /// </summary>
        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// Stored exactly as given; the setter does not normalise case or separators.
        /// </summary>
        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        /// <summary>
        /// Non-nullable switch reference, so an unset value reads as Guid.Empty.
        /// </summary>
        private System.Guid _SwitchGuid;
        [Column("SwitchGuid")]
        public System.Guid SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }
    }
}
