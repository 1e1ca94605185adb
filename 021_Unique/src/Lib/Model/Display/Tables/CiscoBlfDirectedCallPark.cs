/*
 * Maps one CiscoBlfDirectedCallPark row: a directed call park entry attached to a standard button
 * through StandardButtonGUID. It also holds a partition label, a label, an ASCII label, an
 * optional switch index and an Unassigned flag. The constructor creates the Guid key, and every
 * setter passes its own column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoBlfDirectedCallPark")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoBlfDirectedCallPark : CairsDBRecord<CiscoBlfDirectedCallPark>
    {
        public CiscoBlfDirectedCallPark()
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
        /// A required Guid link that the constructor leaves for the caller to fill.
        /// </summary>
        private System.Guid _StandardButtonGUID;
        [Column("StandardButtonGUID")]
        public System.Guid StandardButtonGUID
        {
            get { return _StandardButtonGUID; }
            set { _StandardButtonGUID = value; MarkColumnModified("StandardButtonGUID"); }
        }

        private string _Directory_Number_Partition_Label;
        [Column("Directory_Number_Partition_Label")]
        public string Directory_Number_Partition_Label
        {
            get { return _Directory_Number_Partition_Label; }
            set { _Directory_Number_Partition_Label = value; MarkColumnModified("Directory_Number_Partition_Label"); }
        }

        private string _Label;
        [Column("Label")]
        public string Label
        {
            get { return _Label; }
            set { _Label = value; MarkColumnModified("Label"); }
        }

        /// <summary>
        /// Stored separately from Label; no code here derives one from the other.
        /// </summary>
        private string _ASCII_Label;
        [Column("ASCII_Label")]
        public string ASCII_Label
        {
            get { return _ASCII_Label; }
            set { _ASCII_Label = value; MarkColumnModified("ASCII_Label"); }
        }

        /// <summary>
        /// A nullable byte, so it holds a value from 0 to 255, or null when no index is stored.
        /// </summary>
        private byte? _SwitchIndex;
        [Column("SwitchIndex")]
        public byte? SwitchIndex
        {
            get { return _SwitchIndex; }
            set { _SwitchIndex = value; MarkColumnModified("SwitchIndex"); }
        }

        /// <summary>
        /// A plain bool, so a new instance reads false until it is set, and that default is not
        /// marked modified until the setter runs.
        /// </summary>
        private bool _Unassigned;
        [Column("Unassigned")]
        public bool Unassigned
        {
            get { return _Unassigned; }
            set { _Unassigned = value; MarkColumnModified("Unassigned"); }
        }
    }
}
