/*
 * Extends the owner user id display model with three collections: device information groups
 * matched on OwnerUserIdGuid, plus two extension mobility login collections, one for the current
 * user column and one for the last user column.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoOwnerUserId : Display.CiscoOwnerUserId
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "OwnerUserIdGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoExtensionMobilityLogin", TargetColumn = "CurrentUserOwnerGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoExtensionMobilityLogin> CiscoExtensionMobilityLoginRecords { get; set; }
        /// <summary>
        /// The last-user link carries the suffix; the current-user link above keeps the plain name.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoExtensionMobilityLogin", TargetColumn = "LastUserOwnerGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoExtensionMobilityLogin> CiscoExtensionMobilityLogin_LastUserOwner_Records { get; set; }
    }
}
