/*
 * Extends the display frame with its row/block pins and connection multiples, both matched from
 * the frame's GUID to a FrameGUID column.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalFrame : Unique.Lib.Model.Display.TerminalFrame {

        /// <summary>
        /// Uses the ParentDisplay pin, so each pin carries its own three connection-multiple
        /// collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TerminalRowBlockPin", TargetColumn = "FrameGUID")]
        [Ignore]
        public IEnumerable<TerminalRowBlockPin> TerminalRowBlockPinRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionMultiple", TargetColumn = "FrameGUID")]
        [Ignore]
        public IEnumerable<ConnectionMultiple> ConnectionMultipleRecords { get; set; }

    }

}
