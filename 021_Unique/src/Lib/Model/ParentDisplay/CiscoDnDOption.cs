/*
 * Extends the DnD option display model with device profile groups and do-not-disturb groups whose
 * DndOptionGuid matches this row's GUID, mirroring the incoming call alert model.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDnDOption : Display.CiscoDnDOption
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceProfileInformationGroup", TargetColumn = "DndOptionGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceProfileInformationGroup> CiscoDeviceProfileInformationGroupRecords { get; set; }
        /// <summary>
        /// Both tables use the same target column name, with one property per table.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDoNotDisturbGroup", TargetColumn = "DndOptionGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDoNotDisturbGroup> CiscoDoNotDisturbGroupRecords { get; set; }
    }
}
