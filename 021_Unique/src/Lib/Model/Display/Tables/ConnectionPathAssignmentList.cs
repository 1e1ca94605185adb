/*
 * Carries one row of ConnectionPathAssignmentList. It combines assignment columns (AssignmentGUID,
 * Directory_Number, Circuit_Name, Port, AssignmentBuildingGUID) with the connection and path the
 * row refers to, a Dedicated_Plant value, a connected building and a Status text. The assignment
 * GUIDs are nullable, while ConnectionGUID, PathGUID and Path_Number are not. No key is declared
 * and there is no constructor. Each setter reports its column name to MarkColumnModified after
 * storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectionPathAssignmentList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionPathAssignmentList : CairsDBRecord<ConnectionPathAssignmentList>
    {
        /// <summary>
        /// AssignmentGUID is a Guid?, so a row can be held with no assignment GUID at all.
        /// </summary>
        private System.Guid? _AssignmentGUID;
        [Column("AssignmentGUID")]
        public System.Guid? AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        private string _Port;
        [Column("Port")]
        public string Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }

        private System.Guid? _AssignmentBuildingGUID;
        [Column("AssignmentBuildingGUID")]
        public System.Guid? AssignmentBuildingGUID
        {
            get { return _AssignmentBuildingGUID; }
            set { _AssignmentBuildingGUID = value; MarkColumnModified("AssignmentBuildingGUID"); }
        }

        /// <summary>
        /// ConnectionGUID and PathGUID are non-nullable Guids, unlike the assignment references
        /// above.
        /// </summary>
        private System.Guid _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        private System.Guid _PathGUID;
        [Column("PathGUID")]
        public System.Guid PathGUID
        {
            get { return _PathGUID; }
            set { _PathGUID = value; MarkColumnModified("PathGUID"); }
        }

        private int _Path_Number;
        [Column("Path_Number")]
        public int Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        /// <summary>
        /// Dedicated_Plant is a byte? here, holding 0 to 255 or null. In
        /// ConnectionPathWithAssignment and Connectivity the same column is a plain byte that
        /// cannot be null.
        /// </summary>
        private byte? _Dedicated_Plant;
        [Column("Dedicated_Plant")]
        public byte? Dedicated_Plant
        {
            get { return _Dedicated_Plant; }
            set { _Dedicated_Plant = value; MarkColumnModified("Dedicated_Plant"); }
        }

        /// <summary>
        /// ConnectedBuildingGuid uses lower-case letters after the G in both the property and the
        /// column name. Code that refers to it by name must use that exact spelling.
        /// </summary>
        private System.Guid? _ConnectedBuildingGuid;
        [Column("ConnectedBuildingGuid")]
        public System.Guid? ConnectedBuildingGuid
        {
            get { return _ConnectedBuildingGuid; }
            set { _ConnectedBuildingGuid = value; MarkColumnModified("ConnectedBuildingGuid"); }
        }

        /// <summary>
        /// Status is free text; the setter enforces no set of allowed values.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }
    }
}
