/*
 * Adds to the confidential access level display model the MLPP and access level group rows whose
 * ConfidentialAccessLevelGuid matches this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoConfidentialAccessLevel : Display.CiscoConfidentialAccessLevel
    {
        /// <summary>
        /// TargetTable uses the underscored table name, not the class name.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group", TargetColumn = "ConfidentialAccessLevelGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoMlppAndConfidentialAccessLevelInformationGroup> CiscoMlppAndConfidentialAccessLevelInformationGroupRecords { get; set; }
    }
}
