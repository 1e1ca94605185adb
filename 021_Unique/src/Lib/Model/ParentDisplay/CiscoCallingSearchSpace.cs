/*
 * Extends the calling search space display model with six child collections. A ForeignKey
 * attribute ties each one from this row's GUID to one column of another table. When two properties
 * point at the same table, the second name carries the target column to keep them apart.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCallingSearchSpace : Display.CiscoCallingSearchSpace
    {
        /// <summary>
        /// Plain Records name; the subscribe link to the same table is the suffixed property below.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoProtocolSpecificInformationGroup", TargetColumn = "ReroutingCallingSearchSpaceGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoProtocolSpecificInformationGroup> CiscoProtocolSpecificInformationGroupRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoProtocolSpecificInformationGroup", TargetColumn = "SubscribeCallingSearchSpaceGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoProtocolSpecificInformationGroup> CiscoProtocolSpecificInformationGroup_SubscribeCallingSearchSpace_Records { get; set; }
        /// <summary>
        /// ParentDisplay route point type, not the Display type, so each element can carry its own
        /// association children.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "CallingSearchSpaceGuid")]
        [Ignore]
        public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePointRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "CallingPartyTransformationCssGuid")]
        [Ignore]
        public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePoint_CallingPartyTransformationCss_Records { get; set; }
        /// <summary>
        /// Plain name follows CallingSearchSpaceGuid; the AAR link below gets the suffix.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "CallingSearchSpaceGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "AARCallingSearchSpaceGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroup_AARCallingSearchSpace_Records { get; set; }
   }
}
