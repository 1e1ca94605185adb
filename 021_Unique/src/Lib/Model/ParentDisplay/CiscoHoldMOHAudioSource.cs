/*
 * Extends the hold MOH audio source display model with five child collections over three tables,
 * each tied from this row's GUID to one audio source column. Within a table, the network and user
 * links are separate properties. Which one gets the plain name differs: route points use network,
 * device information groups use user.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoHoldMOHAudioSource : Display.CiscoHoldMOHAudioSource
    {
        /// <summary>
        /// Both route point collections use the ParentDisplay route point type.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "NetworkHoldMohAudioSourceGuid")]
        [Ignore]
        public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePointRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "UserHoldMohAudioSourceGuid")]
        [Ignore]
        public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePoint_UserHoldMohAudioSource_Records { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "UserHoldMohAudioSourceGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "NetworkHoldMohAudioSourceGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroup_NetworkHoldMohAudioSource_Records { get; set; }
        /// <summary>
        /// Device profile groups have only the user link, so they get one property.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceProfileInformationGroup", TargetColumn = "UserHoldMohAudioSourceGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceProfileInformationGroup> CiscoDeviceProfileInformationGroupRecords { get; set; }
    }
}
