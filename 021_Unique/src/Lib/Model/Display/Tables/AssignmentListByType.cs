/*
 * Maps the AssignmentListByType table to rows that describe an assignment's set, segment, circuit,
 * directory number and port. Optional links are nullable GUIDs, and the matching display text such
 * as Circuit_Name and Port_Name is stored beside them. Every setter reports its column name to
 * MarkColumnModified. No primary key is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AssignmentListByType")]
    [ExplicitColumns]
    [DisplayModel]
    public class AssignmentListByType : CairsDBRecord<AssignmentListByType>
    {
        /// <summary>
        /// The only non-nullable key; every other reference in this record may be null.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _SetGUID;
        [Column("SetGUID")]
        public System.Guid? SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        private System.Guid? _SegmentGUID;
        [Column("SegmentGUID")]
        public System.Guid? SegmentGUID
        {
            get { return _SegmentGUID; }
            set { _SegmentGUID = value; MarkColumnModified("SegmentGUID"); }
        }

        /// <summary>
        /// CircuitGUID and Circuit_Name, like PortGUID and Port_Name, are separate columns.
        /// Changing an ID does not refresh its name.
        /// </summary>
        private System.Guid? _CircuitGUID;
        [Column("CircuitGUID")]
        public System.Guid? CircuitGUID
        {
            get { return _CircuitGUID; }
            set { _CircuitGUID = value; MarkColumnModified("CircuitGUID"); }
        }

        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        /// <summary>
        /// A nullable short holds segment numbers from -32768 to 32767. A wider database value
        /// would not fit this type.
        /// </summary>
        private short? _Segment_Number;
        [Column("Segment_Number")]
        public short? Segment_Number
        {
            get { return _Segment_Number; }
            set { _Segment_Number = value; MarkColumnModified("Segment_Number"); }
        }

        /// <summary>
        /// Directory_Number is text, so leading zeros and punctuation are kept as stored.
        /// </summary>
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

        private System.Guid? _PortGUID;
        [Column("PortGUID")]
        public System.Guid? PortGUID
        {
            get { return _PortGUID; }
            set { _PortGUID = value; MarkColumnModified("PortGUID"); }
        }
    }
}
