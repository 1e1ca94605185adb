/*
 * Extends the display terminal with six child collections: network devices, connections, frames,
 * cross-import details, cross terminals and connection multiples. Every child table refers back
 * through TerminalGUID. Frames use the ParentDisplay TerminalFrame type, so a terminal can expand
 * further into frames, then pins, then connection multiples. Connection multiples are reached both
 * directly on TerminalGUID and again through each frame on FrameGUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Terminal : Unique.Lib.Model.Display.Terminal {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDevice", TargetColumn = "TerminalGUID")]
        [Ignore]
        public IEnumerable<NetworkDevice> NetworkDeviceRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TerminalConnection", TargetColumn = "TerminalGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.TerminalConnection> TerminalConnectionRecords { get; set; }
        /// <summary>
        /// Refers to the ParentDisplay frame in this namespace, which carries its own pin and
        /// connection-multiple collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TerminalFrame", TargetColumn = "TerminalGUID")]
        [Ignore]
        public IEnumerable<TerminalFrame> TerminalFrameRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossImportDetail", TargetColumn = "TerminalGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CrossImportDetail> CrossImportDetailRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossTerminal", TargetColumn = "TerminalGUID")]
        [Ignore]
        public IEnumerable<CrossTerminal> CrossTerminalRecords { get; set; }
        /// <summary>
        /// This collection is matched on TerminalGUID, while
        /// TerminalFrame.ConnectionMultipleRecords matches on FrameGUID, so a row can show up in
        /// both places.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionMultiple", TargetColumn = "TerminalGUID")]
        [Ignore]
        public IEnumerable<ConnectionMultiple> ConnectionMultipleRecords { get; set; }

    }

}
