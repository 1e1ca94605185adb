/*
 * Extends the key size display model with two collections from the same proxy function information
 * group table, one for each key size column that table holds.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoKeySize : Display.CiscoKeySize
    {
        /// <summary>
        /// The RSAKeySizeGuid link takes the plain name; the ECKeySizeGuid link below is suffixed.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCertificationAuthorityProxyFunctionInformationGroup", TargetColumn = "RSAKeySizeGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoCertificationAuthorityProxyFunctionInformationGroup> CiscoCertificationAuthorityProxyFunctionInformationGroupRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCertificationAuthorityProxyFunctionInformationGroup", TargetColumn = "ECKeySizeGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoCertificationAuthorityProxyFunctionInformationGroup> CiscoCertificationAuthorityProxyFunctionInformationGroup_ECKeySize_Records { get; set; }
    }
}
