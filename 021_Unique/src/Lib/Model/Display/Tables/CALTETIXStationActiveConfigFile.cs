/*
 * Maps rows of the CALTETIXStationActiveConfigFile table, which pairs a station key with a
 * config-file key and stores the applied file's date, relative path and full text. The constructor
 * assigns a new GUID key through its setter, and each setter records its column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXStationActiveConfigFile")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXStationActiveConfigFile : CairsDBRecord<CALTETIXStationActiveConfigFile>
    {
        public CALTETIXStationActiveConfigFile()
        {
            // Generated in code, since the key is not produced by the database.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CALTETIXStationGUID;
        /// <summary>
        /// Both link keys are non-nullable, so every row carries a station value and a config-file
        /// value.
        /// </summary>
        [Column("CALTETIXStationGUID")]
        public System.Guid CALTETIXStationGUID
        {
            get { return _CALTETIXStationGUID; }
            set { _CALTETIXStationGUID = value; MarkColumnModified("CALTETIXStationGUID"); }
        }

        private System.Guid _CALTETIXConfigFileGUID;
        [Column("CALTETIXConfigFileGUID")]
        public System.Guid CALTETIXConfigFileGUID
        {
            get { return _CALTETIXConfigFileGUID; }
            set { _CALTETIXConfigFileGUID = value; MarkColumnModified("CALTETIXConfigFileGUID"); }
        }

        private bool _Config_File_Generated_by_cairs_System;
        /// <summary>
        /// A bool flag that is set independently of the stored text and path.
        /// </summary>
        [Column("Config_File_Generated_by_cairs_System")]
        public bool Config_File_Generated_by_cairs_System
        {
            get { return _Config_File_Generated_by_cairs_System; }
            set { _Config_File_Generated_by_cairs_System = value; MarkColumnModified("Config_File_Generated_by_cairs_System"); }
        }

        private System.DateTime _Config_File_Date_Applied;
        /// <summary>
        /// A non-nullable DateTime, so every row has a date; the setter stores it as given, with no
        /// time-zone conversion.
        /// </summary>
        [Column("Config_File_Date_Applied")]
        public System.DateTime Config_File_Date_Applied
        {
            get { return _Config_File_Date_Applied; }
            set { _Config_File_Date_Applied = value; MarkColumnModified("Config_File_Date_Applied"); }
        }

        private string _Config_File_Relative_Path;
        /// <summary>
        /// Kept as a plain path string that the class neither resolves nor checks.
        /// </summary>
        [Column("Config_File_Relative_Path")]
        public string Config_File_Relative_Path
        {
            get { return _Config_File_Relative_Path; }
            set { _Config_File_Relative_Path = value; MarkColumnModified("Config_File_Relative_Path"); }
        }

        private string _Config_File_Text;
        /// <summary>
        /// Holds the whole file text as one string, assigned at once, with no size check in the
        /// setter.
        /// </summary>
        [Column("Config_File_Text")]
        public string Config_File_Text
        {
            get { return _Config_File_Text; }
            set { _Config_File_Text = value; MarkColumnModified("Config_File_Text"); }
        }
    }
}
