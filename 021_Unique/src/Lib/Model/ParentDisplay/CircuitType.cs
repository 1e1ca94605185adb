/*
 * Extends the circuit type display model with the circuits and bulk import circuits of that type,
 * both matched on CircuitTypeGUID.
 */
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CircuitType : Unique.Lib.Model.Display.CircuitType
    {
        #region Children
        /// <summary>
        /// The unqualified Circuit resolves to the ParentDisplay Circuit, so each element can carry
        /// its own children. BulkImportCircuitRecords, by contrast, is pinned to the Display model.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Circuit", TargetColumn = "CircuitTypeGUID")]
        [Ignore]
        public IEnumerable<Circuit> CircuitRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCircuit", TargetColumn = "CircuitTypeGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCircuit> BulkImportCircuitRecords {get;set;}
        #endregion
    }
}
