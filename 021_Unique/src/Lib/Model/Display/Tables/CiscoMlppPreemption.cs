/*
 * Maps a row of the CiscoMlppPreemption table, holding a preemption string for a SwitchGUID under
 * a GUID key the constructor generates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoMlppPreemption")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMlppPreemption : CairsDBRecord<CiscoMlppPreemption>
    {
        public CiscoMlppPreemption()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            // Setters never compare old and new values, so assigning the same SwitchGUID again
            // still calls MarkColumnModified.
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Stored as text, with no check against a set of allowed values.
        /// </summary>
        private string _MLPP_Preemption;
        [Column("MLPP_Preemption")]
        public string MLPP_Preemption
        {
            get { return _MLPP_Preemption; }
            set { _MLPP_Preemption = value; MarkColumnModified("MLPP_Preemption"); }
        }
    }
}
