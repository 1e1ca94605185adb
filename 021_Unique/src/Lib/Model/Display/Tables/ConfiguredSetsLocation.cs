/*
 * Maps one row of the ConfiguredSetsLocation table onto an object with 21 column properties. They
 * cover the record and site keys, organization, building, floor, room and jack placement, switch
 * and port naming, restoration priority and emergency-location text. Each property pairs a private
 * field with a setter that first stores the value and then passes the column's name to the
 * inherited MarkColumnModified, so the base record is told which columns were assigned. No
 * property reads or writes another, and no setter validates its input, so nulls and empty strings
 * are stored as given.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable lets the runtime serialize the private backing fields. ExplicitColumns limits
    /// mapping to members that carry a Column attribute, so a new property needs both its Column
    /// attribute and a matching MarkColumnModified call to be mapped and reported.
    /// </summary>
    [Serializable]
    [TableName("ConfiguredSetsLocation")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetsLocation : CairsDBRecord<ConfiguredSetsLocation>
    {
        /// <summary>
        /// GUID and SiteGUID are plain Guid values and cannot be null, unlike OrganizationGUID and
        /// SwitchGUID, which are Guid? and may be null.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // MarkColumnModified runs on every assignment, including one that repeats the stored
            // value, because the setter makes no comparison first.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            // The string passed here must stay identical to the Column attribute above it. The
            // compiler does not check the two against each other, so a typo in either one would
            // not be caught at build time.
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Directory_Building_Name;
        [Column("Directory_Building_Name")]
        public string Directory_Building_Name
        {
            get { return _Directory_Building_Name; }
            set { _Directory_Building_Name = value; MarkColumnModified("Directory_Building_Name"); }
        }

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

        private string _First_Connection;
        [Column("First_Connection")]
        public string First_Connection
        {
            get { return _First_Connection; }
            set { _First_Connection = value; MarkColumnModified("First_Connection"); }
        }

        private int? _First_Pair;
        /// <summary>
        /// First_Pair is the only numeric column in this class. As an int? it holds null or any
        /// value from -2147483648 to 2147483647, and the setter applies no range check.
        /// </summary>
        [Column("First_Pair")]
        public int? First_Pair
        {
            get { return _First_Pair; }
            set { _First_Pair = value; MarkColumnModified("First_Pair"); }
        }

        private string _Primary_Number;
        [Column("Primary_Number")]
        public string Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Site is a free-text column kept alongside the SiteGUID key, and the setter does nothing
        /// to keep the two consistent.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Switch_Name and Organization_Name likewise sit beside SwitchGUID and OrganizationGUID,
        /// with no code linking the text to the key.
        /// </summary>
        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Trouble_Restoration_Priority;
        [Column("Trouble_Restoration_Priority")]
        public string Trouble_Restoration_Priority
        {
            get { return _Trouble_Restoration_Priority; }
            set { _Trouble_Restoration_Priority = value; MarkColumnModified("Trouble_Restoration_Priority"); }
        }

        private string _Emergency_Location_Extension;
        [Column("Emergency_Location_Extension")]
        public string Emergency_Location_Extension
        {
            get { return _Emergency_Location_Extension; }
            set { _Emergency_Location_Extension = value; MarkColumnModified("Emergency_Location_Extension"); }
        }

        /// <summary>
        /// The four Emergency_Location columns are stored independently of Building_Name, Floor and
        /// Room, so setting one group leaves the other untouched.
        /// </summary>
        private string _Emergency_Location_Building;
        [Column("Emergency_Location_Building")]
        public string Emergency_Location_Building
        {
            get { return _Emergency_Location_Building; }
            set { _Emergency_Location_Building = value; MarkColumnModified("Emergency_Location_Building"); }
        }

        private string _Emergency_Location_Floor;
        [Column("Emergency_Location_Floor")]
        public string Emergency_Location_Floor
        {
            get { return _Emergency_Location_Floor; }
            set { _Emergency_Location_Floor = value; MarkColumnModified("Emergency_Location_Floor"); }
        }

        private string _Emergency_Location_Room;
        [Column("Emergency_Location_Room")]
        public string Emergency_Location_Room
        {
            get { return _Emergency_Location_Room; }
            set { _Emergency_Location_Room = value; MarkColumnModified("Emergency_Location_Room"); }
        }
    }
}
