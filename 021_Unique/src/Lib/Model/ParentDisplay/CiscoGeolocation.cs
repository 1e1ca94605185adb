/*
 * Extends the geolocation display model with route points and device information groups whose
 * GeolocationGuid matches this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoGeolocation : Display.CiscoGeolocation
    {
        /// <summary>
        /// ParentDisplay route point type, so nested association children are available.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "GeolocationGuid")]
        [Ignore]
        public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePointRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "GeolocationGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }
    }
}
