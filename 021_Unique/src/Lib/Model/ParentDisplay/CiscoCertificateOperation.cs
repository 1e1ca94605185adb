/*
 * Extends the certificate operation display model with one child collection: proxy function
 * information group rows whose CertificationOperationGuid matches this row's GUID, as the
 * ForeignKey attribute gives it.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCertificateOperation : Display.CiscoCertificateOperation
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCertificationAuthorityProxyFunctionInformationGroup", TargetColumn = "CertificationOperationGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoCertificationAuthorityProxyFunctionInformationGroup> CiscoCertificationAuthorityProxyFunctionInformationGroupRecords { get; set; }
    }
}
