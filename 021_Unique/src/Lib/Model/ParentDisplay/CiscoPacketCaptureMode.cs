/*
 * Extends the packet capture mode display model with protocol information group rows whose
 * PacketCaptureModeGuid matches this row's GUID, per the ForeignKey attribute.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoPacketCaptureMode : Display.CiscoPacketCaptureMode
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoProtocolSpecificInformationGroup", TargetColumn = "PacketCaptureModeGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoProtocolSpecificInformationGroup> CiscoProtocolSpecificInformationGroupRecords { get; set; }
    }
}
