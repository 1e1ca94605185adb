/*
 * Maps one row of CALTETIXZone, which holds a zone name, music-on-hold settings, and a multicast
 * address and port. The GUID key is generated by the constructor. Each setter stores its field and
 * reports the column name to MarkColumnModified on CairsDBRecord, including the assignment the
 * constructor makes.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false: the key comes from the constructor, not from the database.
    /// ExplicitColumns limits mapping to properties marked [Column].
    /// </summary>
    [Serializable]
    [TableName("CALTETIXZone")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXZone : CairsDBRecord<CALTETIXZone>
    {
        /// <summary>
        /// Sets GUID through the property, so a new zone starts with that column marked modified.
        /// Any later assignment replaces the random value.
        /// </summary>
        public CALTETIXZone()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _CALTETIX_Zone_Name;
        [Column("CALTETIX_Zone_Name")]
        public string CALTETIX_Zone_Name
        {
            get { return _CALTETIX_Zone_Name; }
            set { _CALTETIX_Zone_Name = value; MarkColumnModified("CALTETIX_Zone_Name"); }
        }

        private bool _CALTETIX_Zone_Enable_Music_On_Hold;
        [Column("CALTETIX_Zone_Enable_Music_On_Hold")]
        public bool CALTETIX_Zone_Enable_Music_On_Hold
        {
            get { return _CALTETIX_Zone_Enable_Music_On_Hold; }
            set { _CALTETIX_Zone_Enable_Music_On_Hold = value; MarkColumnModified("CALTETIX_Zone_Enable_Music_On_Hold"); }
        }

        private string _CALTETIX_Zone_MCast_Address;
        /// <summary>
        /// The multicast address is a plain string; this class neither parses nor validates it.
        /// </summary>
        [Column("CALTETIX_Zone_MCast_Address")]
        public string CALTETIX_Zone_MCast_Address
        {
            get { return _CALTETIX_Zone_MCast_Address; }
            set { _CALTETIX_Zone_MCast_Address = value; MarkColumnModified("CALTETIX_Zone_MCast_Address"); }
        }

        private int? _CALTETIX_Zone_MCast_Port;
        /// <summary>
        /// Nullable with no range check: null or any int, including values outside the 0 to 65535
        /// port range, reaches the column unchanged.
        /// </summary>
        [Column("CALTETIX_Zone_MCast_Port")]
        public int? CALTETIX_Zone_MCast_Port
        {
            get { return _CALTETIX_Zone_MCast_Port; }
            set { _CALTETIX_Zone_MCast_Port = value; MarkColumnModified("CALTETIX_Zone_MCast_Port"); }
        }

        private string _CALTETIX_Zone_Music_On_Hold_File;
        [Column("CALTETIX_Zone_Music_On_Hold_File")]
        public string CALTETIX_Zone_Music_On_Hold_File
        {
            get { return _CALTETIX_Zone_Music_On_Hold_File; }
            set { _CALTETIX_Zone_Music_On_Hold_File = value; MarkColumnModified("CALTETIX_Zone_Music_On_Hold_File"); }
        }

        private bool? _CALTETIX_Zone_System_Default;
        /// <summary>
        /// Nullable, unlike the music-on-hold flag above, so null is kept distinct from false.
        /// </summary>
        [Column("CALTETIX_Zone_System_Default")]
        public bool? CALTETIX_Zone_System_Default
        {
            get { return _CALTETIX_Zone_System_Default; }
            set { _CALTETIX_Zone_System_Default = value; MarkColumnModified("CALTETIX_Zone_System_Default"); }
        }
    }
}
