/*
 * Extends the MLPP indication display model with rows of the underscored MLPP and access level
 * group table whose MlppIndicationGuid matches this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMlppIndication : Display.CiscoMlppIndication
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group", TargetColumn = "MlppIndicationGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoMlppAndConfidentialAccessLevelInformationGroup> CiscoMlppAndConfidentialAccessLevelInformationGroupRecords { get; set; }
    }
}
