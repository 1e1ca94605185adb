/*
 * Extends the common device configuration display model with two child collections, route points
 * and device information groups, both matched on CommonDeviceConfigurationGuid against this row's
 * GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCommonDeviceConfiguration : Display.CiscoCommonDeviceConfiguration
    {
        /// <summary>
        /// ParentDisplay type, so each route point can carry its own children.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "CommonDeviceConfigurationGuid")]
        [Ignore]
        public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePointRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "CommonDeviceConfigurationGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }
    }
}
