/*
 * Extends the display pin with three ConnectionMultiple collections, each keyed on a single column
 * that the pin shares with ConnectionMultiple: FrameGUID, Row_Number or Block_Number. None of them
 * is keyed on the pin's own GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalRowBlockPin : Unique.Lib.Model.Display.TerminalRowBlockPin {

        /// <summary>
        /// This collection is matched on FrameGUID alone, so it covers the whole frame and not only
        /// this pin's row and block.
        /// </summary>
        [ForeignKey(SourceColumn = "FrameGUID", TargetTable = "ConnectionMultiple", TargetColumn = "FrameGUID")]
        [Ignore]
        public IEnumerable<ConnectionMultiple> ConnectionMultipleRecords { get; set; }
        /// <summary>
        /// This collection is matched only on Row_Number, with no frame or block condition in the
        /// attribute.
        /// </summary>
        [ForeignKey(SourceColumn = "Row_Number", TargetTable = "ConnectionMultiple", TargetColumn = "Row_Number")]
        [Ignore]
        public IEnumerable<ConnectionMultiple> Row_Number_ConnectionMultiple_Row_Number_Records { get; set; }
        /// <summary>
        /// This collection is matched only on Block_Number, with no frame or row condition in the
        /// attribute.
        /// </summary>
        [ForeignKey(SourceColumn = "Block_Number", TargetTable = "ConnectionMultiple", TargetColumn = "Block_Number")]
        [Ignore]
        public IEnumerable<ConnectionMultiple> Block_Number_ConnectionMultiple_Block_Number_Records { get; set; }

    }

}
