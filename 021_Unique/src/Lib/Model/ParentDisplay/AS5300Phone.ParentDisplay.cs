/*
 * Extends the Display AS5300Phone with four child collections, each linked by the attributes to
 * this row's GUID column. Nothing here fills them, so each stays null until something assigns it.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AS5300Phone : Unique.Lib.Model.Display.AS5300Phone
    {
        /// <summary>
        /// Rows of PreventiveMaintenanceJobAS5300Assoc whose AS5300Guid equals this GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobAS5300Assoc", TargetColumn = "AS5300Guid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobAS5300Assoc> PreventiveMaintenanceJobAS5300AssocRecords { get; set; }

        /// <summary>
        /// AS5300APICache rows whose own GUID column matches this row's GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AS5300APICache", TargetColumn = "GUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.AS5300APICache> AS5300APICacheRecords { get; set; }

        /// <summary>
        /// WorkPackage rows whose AS5300PhoneGUID holds this GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "AS5300PhoneGUID")]
        [Ignore]
        public IEnumerable<WorkPackage> WorkPackageRecords { get; set; }

        /// <summary>
        /// Assignment binds to the ParentDisplay subclass, which carries its own CrossConnect
        /// children.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Assignment", TargetColumn = "AS5300SetGUID")]
        [Ignore]
        public IEnumerable<Assignment> AssignmentRecords { get; set; }
    }
}
