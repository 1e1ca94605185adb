/*
 * Maps rows of the AS5300ConnectivityView source onto a record of a GUID and text columns for a
 * directory number and where it is connected: building names, alternate location, floor, room,
 * jack and three misc fields. It also holds domain, type, first and last name and switch name.
 * Each setter stores the value and records the column name in the base record's modified set. The
 * base fetch methods clear that set after filling a row, and Save or Update clears it after
 * writing.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AS5300ConnectivityView")]
    [ExplicitColumns]
    [DisplayModel]
    public class AS5300ConnectivityView : CairsDBRecord<AS5300ConnectivityView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Marking happens on every assignment, even one that repeats the current value. So a
            // read record with a property reassigned writes that column again on its next Update.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Directory_Building_Name;
        [Column("Directory_Building_Name")]
        public string Directory_Building_Name
        {
            get { return _Directory_Building_Name; }
            set { _Directory_Building_Name = value; MarkColumnModified("Directory_Building_Name"); }
        }

        private string _Alternate_Location;
        [Column("Alternate_Location")]
        public string Alternate_Location
        {
            get { return _Alternate_Location; }
            set { _Alternate_Location = value; MarkColumnModified("Alternate_Location"); }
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

        private string _Connectivity_Misc_1;
        [Column("Connectivity_Misc_1")]
        public string Connectivity_Misc_1
        {
            // Each of the three Connectivity_Misc columns is marked under its own name, so setting
            // one of them leaves the other two out of a partial update.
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

        private string _Domain;
        [Column("Domain")]
        public string Domain
        {
            get { return _Domain; }
            set { _Domain = value; MarkColumnModified("Domain"); }
        }

        private string _Type;
        [Column("Type")]
        public string Type
        {
            get { return _Type; }
            set { _Type = value; MarkColumnModified("Type"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            // Switch_Name comes last here, but mapping goes by the [Column] name, so the order of
            // the properties has no effect on which database column each one reads or writes.
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }
    }
}
