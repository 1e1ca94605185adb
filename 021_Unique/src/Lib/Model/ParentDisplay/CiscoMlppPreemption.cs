/*
 * Extends the MLPP preemption display model with rows of the underscored MLPP and access level
 * group table whose MlppPreemptionGuid matches this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMlppPreemption : Display.CiscoMlppPreemption
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group", TargetColumn = "MlppPreemptionGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoMlppAndConfidentialAccessLevelInformationGroup> CiscoMlppAndConfidentialAccessLevelInformationGroupRecords { get; set; }
    }
}
