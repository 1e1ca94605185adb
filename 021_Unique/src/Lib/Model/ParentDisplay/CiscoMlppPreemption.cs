using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMlppPreemption : Display.CiscoMlppPreemption
    {
        /// <summary>
        /// Same child table as the indication model, matched on MlppPreemptionGuid instead.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoMlppAndConfidentialAccessLevelInformationGroup", TargetColumn = "MlppPreemptionGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoMlppAndConfidentialAccessLevelInformationGroup> CiscoMlppAndConfidentialAccessLevelInformationGroupRecords { get; set; }
    }
}
