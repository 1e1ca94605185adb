/*
 * Maps a BilledAssignmentCircuitAssoc row that pairs a billed assignment GUID with a circuit GUID.
 * The circuit GUID is the declared primary key, so the mapping identifies a row by the circuit.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentCircuitAssoc")]
    [PrimaryKey("CircuitGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentCircuitAssoc : CairsDBRecord<BilledAssignmentCircuitAssoc>
    {
        public BilledAssignmentCircuitAssoc()
        {
            // Only the key is generated here. BilledAssignmentGUID must be set by the caller.
            CircuitGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _CircuitGUID;
        [Column("CircuitGUID")]
        public System.Guid CircuitGUID
        {
            get { return _CircuitGUID; }
            set { _CircuitGUID = value; MarkColumnModified("CircuitGUID"); }
        }
    }
}
