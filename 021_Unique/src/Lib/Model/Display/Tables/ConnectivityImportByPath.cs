/*
 * Carries one row of ConnectivityImportByPath: directory number, port, circuit and segment, the
 * floor, room and jack location, three Connectivity_Misc string columns and an optional
 * connection-path GUID. Every property follows one pattern: the getter returns the private backing
 * field, and the setter writes the field, then passes the column's name to MarkColumnModified from
 * the CairsDBRecord base. Because the class is marked ExplicitColumns, NPoco maps only members
 * tagged [Column].
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Passes its own type to CairsDBRecord, whose MarkColumnModified the setters call.
    /// [Serializable] lets .NET serialization copy the private backing fields, which hold all of
    /// the row's values.
    /// </summary>
    [Serializable]
    [TableName("ConnectivityImportByPath")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityImportByPath : CairsDBRecord<ConnectivityImportByPath>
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

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        private short? _Segment_Number;
        [Column("Segment_Number")]
        public short? Segment_Number
        {
            get { return _Segment_Number; }
            // Runs on every assignment, even when the new value equals the stored one.
            // Segment_Number is a nullable short, so it holds null or a value from -32768 to
            // 32767.
            set { _Segment_Number = value; MarkColumnModified("Segment_Number"); }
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

        private System.Guid? _ConnectionPathGUID;
        /// <summary>
        /// Nullable, so a row need not reference a connection path. ConnectivityImportDetail has a
        /// column with the same name and type.
        /// </summary>
        [Column("ConnectionPathGUID")]
        public System.Guid? ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }
    }
}
