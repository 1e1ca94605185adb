/*
 * Maps one row of CiscoConnectivityView, a flat record with a directory number beside location
 * text (building, floor, room, jack), connection data, phone model and template, end user, button
 * number and switch name. Unlike the keyed tables, it has no PrimaryKey attribute and no
 * constructor, so GUID keeps its default until something sets it. Every setter flags its column by
 * name through MarkColumnModified, even when the value is unchanged.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoConnectivityView")]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoConnectivityView : CairsDBRecord<CiscoConnectivityView>
    {
        /// <summary>
        /// No key attribute covers this field, so a new instance holds default(Guid) rather than a
        /// fresh value.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The directory number is text, so whatever characters it is given are kept as they are.
        /// </summary>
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

        /// <summary>
        /// This is a second building column beside Building_Name. The two are separate, and nothing
        /// here keeps them equal.
        /// </summary>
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

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        /// <summary>
        /// This is nullable, so a row can have no path number at all, unlike Button_Number, which
        /// can't be null.
        /// </summary>
        private int? _Path_Number;
        [Column("Path_Number")]
        public int? Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        /// <summary>
        /// The three Connectivity_Misc columns are free text with no rule between them.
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

        /// <summary>
        /// The MAC address is stored as the text given, and no format is checked in this class.
        /// </summary>
        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _Phone_Model;
        [Column("Phone_Model")]
        public string Phone_Model
        {
            get { return _Phone_Model; }
            set { _Phone_Model = value; MarkColumnModified("Phone_Model"); }
        }

        /// <summary>
        /// Phone_Model and Phone_Template are separate text columns, and nothing here checks one
        /// against the other.
        /// </summary>
        private string _Phone_Template;
        [Column("Phone_Template")]
        public string Phone_Template
        {
            get { return _Phone_Template; }
            set { _Phone_Template = value; MarkColumnModified("Phone_Template"); }
        }

        private string _End_User;
        [Column("End_User")]
        public string End_User
        {
            get { return _End_User; }
            set { _End_User = value; MarkColumnModified("End_User"); }
        }

        /// <summary>
        /// This is a plain int, so a missing value reads as 0 here and can't be told apart from a
        /// real button 0.
        /// </summary>
        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// The switch is held here as text, where the other records refer to a switch by
        /// SwitchGUID.
        /// </summary>
        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }
    }
}
