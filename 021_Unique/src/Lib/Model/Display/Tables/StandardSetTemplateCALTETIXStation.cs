/*
 * Maps the StandardSetTemplateCALTETIXStation table, which holds the CALTETIX station settings
 * attached to one template through StandardSetTemplateGUID. It holds an optional port, name
 * columns for profile, zone, pickup group and telephony area, four on/off station flags, and a
 * row-version stamp. Setters for the ordinary columns store the value and then call the inherited
 * MarkColumnModified with the column name, but the version stamp setter does not. The constructor
 * assigns a fresh GUID key because the key is not database-generated.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only Column-tagged properties and the version column are mapped, with
    /// GUID as the key.
    /// </summary>
    [Serializable]
    [TableName("StandardSetTemplateCALTETIXStation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardSetTemplateCALTETIXStation : CairsDBRecord<StandardSetTemplateCALTETIXStation>
    {
        public StandardSetTemplateCALTETIXStation()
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
        /// The port is nullable, so it can be left unset and held as null instead of 0.
        /// </summary>
        private int? _CALTETIX_Port;
        [Column("CALTETIX_Port")]
        public int? CALTETIX_Port
        {
            get { return _CALTETIX_Port; }
            set { _CALTETIX_Port = value; MarkColumnModified("CALTETIX_Port"); }
        }

        /// <summary>
        /// Profile, zone, pickup group and telephony area are held by name as text rather than by
        /// GUID, and nothing in this class checks the names.
        /// </summary>
        private string _CALTETIX_Profile_Name;
        [Column("CALTETIX_Profile_Name")]
        public string CALTETIX_Profile_Name
        {
            get { return _CALTETIX_Profile_Name; }
            set { _CALTETIX_Profile_Name = value; MarkColumnModified("CALTETIX_Profile_Name"); }
        }

        private string _CALTETIX_Zone_Name;
        [Column("CALTETIX_Zone_Name")]
        public string CALTETIX_Zone_Name
        {
            get { return _CALTETIX_Zone_Name; }
            set { _CALTETIX_Zone_Name = value; MarkColumnModified("CALTETIX_Zone_Name"); }
        }

        private string _CALTETIX_Pickup_Group_Name;
        [Column("CALTETIX_Pickup_Group_Name")]
        public string CALTETIX_Pickup_Group_Name
        {
            get { return _CALTETIX_Pickup_Group_Name; }
            set { _CALTETIX_Pickup_Group_Name = value; MarkColumnModified("CALTETIX_Pickup_Group_Name"); }
        }

        private string _CALTETIX_Telephony_Area_Name;
        [Column("CALTETIX_Telephony_Area_Name")]
        public string CALTETIX_Telephony_Area_Name
        {
            get { return _CALTETIX_Telephony_Area_Name; }
            set { _CALTETIX_Telephony_Area_Name = value; MarkColumnModified("CALTETIX_Telephony_Area_Name"); }
        }

        /// <summary>
        /// The four station flags are plain bools, so a new object starts with all of them false
        /// and none of them can be null.
        /// </summary>
        private bool _CALTETIX_Station_In_Service;
        [Column("CALTETIX_Station_In_Service")]
        public bool CALTETIX_Station_In_Service
        {
            get { return _CALTETIX_Station_In_Service; }
            set { _CALTETIX_Station_In_Service = value; MarkColumnModified("CALTETIX_Station_In_Service"); }
        }

        private bool _CALTETIX_Station_Drop_Loop_Current;
        [Column("CALTETIX_Station_Drop_Loop_Current")]
        public bool CALTETIX_Station_Drop_Loop_Current
        {
            get { return _CALTETIX_Station_Drop_Loop_Current; }
            set { _CALTETIX_Station_Drop_Loop_Current = value; MarkColumnModified("CALTETIX_Station_Drop_Loop_Current"); }
        }

        private bool _CALTETIX_Station_Stutter_Dial_Tone;
        [Column("CALTETIX_Station_Stutter_Dial_Tone")]
        public bool CALTETIX_Station_Stutter_Dial_Tone
        {
            get { return _CALTETIX_Station_Stutter_Dial_Tone; }
            set { _CALTETIX_Station_Stutter_Dial_Tone = value; MarkColumnModified("CALTETIX_Station_Stutter_Dial_Tone"); }
        }

        private bool _CALTETIX_Station_Hot_Desk_Enabled;
        [Column("CALTETIX_Station_Hot_Desk_Enabled")]
        public bool CALTETIX_Station_Hot_Desk_Enabled
        {
            get { return _CALTETIX_Station_Hot_Desk_Enabled; }
            set { _CALTETIX_Station_Hot_Desk_Enabled = value; MarkColumnModified("CALTETIX_Station_Hot_Desk_Enabled"); }
        }

        /// <summary>
        /// This required link to the owning template reads Guid.Empty until it is assigned.
        /// </summary>
        private System.Guid _StandardSetTemplateGUID;
        [Column("StandardSetTemplateGUID")]
        public System.Guid StandardSetTemplateGUID
        {
            get { return _StandardSetTemplateGUID; }
            set { _StandardSetTemplateGUID = value; MarkColumnModified("StandardSetTemplateGUID"); }
        }

        /// <summary>
        /// This is a row-version column used for concurrency checks on update. Its setter skips
        /// MarkColumnModified, so setting it does not count as a change to the row.
        /// </summary>
        private long _VersionStamp;
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
