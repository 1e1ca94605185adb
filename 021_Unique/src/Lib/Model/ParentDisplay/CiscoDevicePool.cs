/*
 * Extends the device pool display model with route points and device information groups whose
 * DevicePoolGuid matches this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDevicePool : Display.CiscoDevicePool
    {
        /// <summary>
        /// ParentDisplay route point type, so nested association children are available.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "DevicePoolGuid")]
        [Ignore]
        public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePointRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "DevicePoolGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }
    }
}
