/*
 * Extends the gateway member display model with CiscoPhone rows whose GatewayMemberGuid matches
 * this row's GUID. The gateway model reaches it through its member collection.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoGatewayMember : Display.CiscoGatewayMember
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoPhone", TargetColumn = "GatewayMemberGuid")]
        [Ignore]
        public IEnumerable<CiscoPhone> CiscoPhoneRecords { get; set; }
    }
}
