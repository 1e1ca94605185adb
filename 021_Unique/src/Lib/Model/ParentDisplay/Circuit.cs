/*
 * Extends the circuit display model with five child collections: billed assignment links,
 * preventive maintenance job links, alternate names, work packages and segments. Each is found by
 * matching this record's GUID against the child table's circuit GUID column. The first three are
 * typed as Display models. WorkPackage and Segment are left unqualified.
 */
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class Circuit : Unique.Lib.Model.Display.Circuit
    {
        #region Children
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCircuitAssoc", TargetColumn = "CircuitGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCircuitAssoc> BilledAssignmentCircuitAssocRecords {get;set;}
        /// <summary>
        /// The target column is spelled CircuitGuid here, while the other entries use CircuitGUID.
        /// The string is kept exactly as written.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobCircuitAssoc", TargetColumn = "CircuitGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobCircuitAssoc> PreventiveMaintenanceJobCircuitAssocRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CircuitAlternateName", TargetColumn = "CircuitGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CircuitAlternateName> CircuitAlternateNameRecords {get;set;}
        /// <summary>
        /// WorkPackage and Segment are unqualified, so each type is found by ordinary name lookup
        /// from this namespace rather than pinned to the Display namespace.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "CircuitGUID")]
        [Ignore]
        public IEnumerable<WorkPackage> WorkPackageRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Segment", TargetColumn = "CircuitGUID")]
        [Ignore]
        public IEnumerable<Segment> SegmentRecords {get;set;}
        #endregion
    }
}
