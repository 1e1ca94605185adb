/*
 * Holds one row of ConfiguredBaseSet: a set's key, an optional switch key, its site, port, number
 * and location, and three generic connectivity text columns. Every property setter saves the value
 * and then reports the column name to MarkColumnModified, and the class adds no logic of its own.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfiguredBaseSet")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredBaseSet : CairsDBRecord<ConfiguredBaseSet>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so a set with no switch loads as null; the only other key in the row, GUID, is
        /// a plain Guid.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// The site appears as text rather than as a key, so any lookup by site has to go through
        /// this string.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        /// <summary>
        /// Directory_Number and Primary_Number are strings, so leading zeros and any separators are
        /// kept exactly as stored instead of being parsed as numbers.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Primary_Number;
        [Column("Primary_Number")]
        public string Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }

        /// <summary>
        /// Floor, Room and Jack are free text, so a value that mixes letters and digits is kept
        /// verbatim and is not ordered numerically.
        /// </summary>
        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        /// <summary>
        /// Connectivity_Misc_1 to Connectivity_Misc_3 are all handled the same way; the class
        /// stores their text without interpreting it.
        /// </summary>
        private string _Connectivity_Misc_1;
        [Column("Connectivity_Misc_1")]
        public string Connectivity_Misc_1
        {
            get { return _Connectivity_Misc_1; }
            set { _Connectivity_Misc_1 = value; MarkColumnModified("Connectivity_Misc_1"); }
        }

        private string _Connectivity_Misc_2;
        [Column("Connectivity_Misc_2")]
        public string Connectivity_Misc_2
        {
            get { return _Connectivity_Misc_2; }
            set { _Connectivity_Misc_2 = value; MarkColumnModified("Connectivity_Misc_2"); }
        }

        private string _Connectivity_Misc_3;
        [Column("Connectivity_Misc_3")]
        public string Connectivity_Misc_3
        {
            get { return _Connectivity_Misc_3; }
            set { _Connectivity_Misc_3 = value; MarkColumnModified("Connectivity_Misc_3"); }
        }
    }
}
