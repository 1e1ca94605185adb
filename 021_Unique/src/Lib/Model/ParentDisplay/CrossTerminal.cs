/*
 * Adds to the Display CrossTerminal row the CrossPath rows whose CrossTerminalGUID equals its
 * GUID, held as an Ignore-marked collection rather than a column.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossTerminal : Unique.Lib.Model.Display.CrossTerminal
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossPath", TargetColumn = "CrossTerminalGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossPath> CrossPathRecords { get; set; }
    }

}
