/*
 * Adds two CrossPath collections to the Display ConnectionMultiple row. Both come from the same
 * table but are keyed on different columns, MultipleGUID and InMultipleGUID. A CrossPath row can
 * therefore appear in either list, or in both when both columns hold this GUID.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionMultiple : Unique.Lib.Model.Display.ConnectionMultiple
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossPath", TargetColumn = "MultipleGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossPath> CrossPathRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossPath", TargetColumn = "InMultipleGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossPath> CrossPath_InMultiple_Records { get; set; }
    }

}
