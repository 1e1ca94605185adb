/*
 * Holds one row of ConnectionPathWithAssignment. It carries the same path fields as
 * ConnectionPath: GUID, group, number, information, the four flags and two misc fields. To these
 * it adds Port, Item_Number_or_Name, AssignmentGUID, Is_Connected and Dedicated_Plant. It has no
 * declared key and no constructor. Each setter stores the value and then passes the column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class derives from CairsDBRecord with itself as the type argument, as every record type
    /// in these files does.
    /// </summary>
    [Serializable]
    [TableName("ConnectionPathWithAssignment")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionPathWithAssignment : CairsDBRecord<ConnectionPathWithAssignment>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ConnectionGroupGUID;
        [Column("ConnectionGroupGUID")]
        public System.Guid ConnectionGroupGUID
        {
            get { return _ConnectionGroupGUID; }
            set { _ConnectionGroupGUID = value; MarkColumnModified("ConnectionGroupGUID"); }
        }

        private int _Path_Number;
        [Column("Path_Number")]
        public int Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        private string _Path_Information;
        [Column("Path_Information")]
        public string Path_Information
        {
            get { return _Path_Information; }
            set { _Path_Information = value; MarkColumnModified("Path_Information"); }
        }

        private string _Port;
        [Column("Port")]
        public string Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// AssignmentGUID is a Guid?, so a path without an assignment GUID can be represented,
        /// whereas GUID and ConnectionGroupGUID are non-nullable.
        /// </summary>
        private System.Guid? _AssignmentGUID;
        [Column("AssignmentGUID")]
        public System.Guid? AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        /// <summary>
        /// Is_Connected is a string, not a bool, so it has to be read as text rather than tested as
        /// a flag.
        /// </summary>
        private string _Is_Connected;
        [Column("Is_Connected")]
        public string Is_Connected
        {
            get { return _Is_Connected; }
            set { _Is_Connected = value; MarkColumnModified("Is_Connected"); }
        }

        /// <summary>
        /// Dedicated_Plant is a plain byte here, so it cannot hold null and reads as 0 when unset.
        /// ConnectionPathAssignmentList declares the same column as byte?.
        /// </summary>
        private byte _Dedicated_Plant;
        [Column("Dedicated_Plant")]
        public byte Dedicated_Plant
        {
            get { return _Dedicated_Plant; }
            set { _Dedicated_Plant = value; MarkColumnModified("Dedicated_Plant"); }
        }

        /// <summary>
        /// These four flags match the ones in ConnectionPath by name and type; each is a
        /// non-nullable bool that defaults to false.
        /// </summary>
        private bool _Reserved;
        [Column("Reserved")]
        public bool Reserved
        {
            get { return _Reserved; }
            set { _Reserved = value; MarkColumnModified("Reserved"); }
        }

        private bool _Working;
        [Column("Working")]
        public bool Working
        {
            get { return _Working; }
            set { _Working = value; MarkColumnModified("Working"); }
        }

        private bool _Protected;
        [Column("Protected")]
        public bool Protected
        {
            get { return _Protected; }
            set { _Protected = value; MarkColumnModified("Protected"); }
        }

        private bool _Loaded;
        [Column("Loaded")]
        public bool Loaded
        {
            get { return _Loaded; }
            set { _Loaded = value; MarkColumnModified("Loaded"); }
        }

        /// <summary>
        /// Both misc text fields are stored exactly as given, null included.
        /// </summary>
        private string _Path_Misc_1;
        [Column("Path_Misc_1")]
        public string Path_Misc_1
        {
            get { return _Path_Misc_1; }
            set { _Path_Misc_1 = value; MarkColumnModified("Path_Misc_1"); }
        }

        private string _Path_Misc_2;
        [Column("Path_Misc_2")]
        public string Path_Misc_2
        {
            get { return _Path_Misc_2; }
            set { _Path_Misc_2 = value; MarkColumnModified("Path_Misc_2"); }
        }
    }
}
