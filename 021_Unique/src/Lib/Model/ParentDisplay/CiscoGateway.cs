/*
 * Extends the gateway display model with member and unit data rows whose CiscoGatewayGuid matches
 * this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoGateway : Display.CiscoGateway
    {
        /// <summary>
        /// ParentDisplay member type, so each member carries its phone rows; TargetTable is the
        /// underscored table name.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Cisco_Gateway_Member", TargetColumn = "CiscoGatewayGuid")]
        [Ignore]
        public IEnumerable<CiscoGatewayMember> CiscoGatewayMemberRecords { get; set; }
        /// <summary>
        /// The table is named UnitData, while the element class is UnitDatum.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoGatewayUnitData", TargetColumn = "CiscoGatewayGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoGatewayUnitDatum> CiscoGatewayUnitDatumRecords { get; set; }
    }
}
