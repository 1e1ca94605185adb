/*
 * Extends the Display CoreDisplayKey row with four child collections, one each from
 * CoreDisplayFieldPositionUser, CoreDisplayProfile, CoreDisplaySystem and CoreDisplayUser. All
 * four match on a DisplayGUID column equal to this row's GUID. Every item type names the Display
 * namespace explicitly, so items are the Display types, not the ParentDisplay subclasses of the
 * same names declared in this namespace.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CoreDisplayKey : Unique.Lib.Model.Display.CoreDisplayKey
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CoreDisplayFieldPositionUser", TargetColumn = "DisplayGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CoreDisplayFieldPositionUser> CoreDisplayFieldPositionUserRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CoreDisplayProfile", TargetColumn = "DisplayGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CoreDisplayProfile> CoreDisplayProfileRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CoreDisplaySystem", TargetColumn = "DisplayGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CoreDisplaySystem> CoreDisplaySystemRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CoreDisplayUser", TargetColumn = "DisplayGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CoreDisplayUser> CoreDisplayUserRecords { get; set; }
    }

}
