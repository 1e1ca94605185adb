/*
 * Extends the display terminal type with the terminals that use it, matched on TerminalTypeGUID.
 * Because Terminal is the ParentDisplay type, the nesting can continue down to frames and pins.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalType : Unique.Lib.Model.Display.TerminalType {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "Terminal", TargetColumn = "TerminalTypeGUID")]
        [Ignore]
        public IEnumerable<Terminal> TerminalRecords { get; set; }

    }

}
