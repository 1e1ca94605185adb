/*
 * Extends the DnD incoming call alert display model with device profile groups and do-not-disturb
 * groups whose DndIncomingCallAlertGuid matches this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDnDIncomingCallAlert : Display.CiscoDnDIncomingCallAlert
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceProfileInformationGroup", TargetColumn = "DndIncomingCallAlertGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceProfileInformationGroup> CiscoDeviceProfileInformationGroupRecords { get; set; }
        /// <summary>
        /// The two collections use distinct tables, so neither name needs a column suffix.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDoNotDisturbGroup", TargetColumn = "DndIncomingCallAlertGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDoNotDisturbGroup> CiscoDoNotDisturbGroupRecords { get; set; }
    }
}
