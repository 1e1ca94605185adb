/*
 * Extends the display pricing group with five child collections matched on its GUID: dial-code
 * rate-zone links, switch associations, call-type prices, exchange rates and sites. Four of the
 * child tables refer back through CallPricingGroupGUID. Site uses Call_Pricing_Group instead,
 * which has no GUID suffix.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallPricingGroup : Unique.Lib.Model.Display.UCE_CallPricingGroup {

        /// <summary>
        /// UCE_CallDialRateZoneAssoc rows are also children of UCE_DialCode through DialCodeGUID,
        /// so one row can sit under both a group and a dial code.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_CallDialRateZoneAssoc", TargetColumn = "CallPricingGroupGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_CallDialRateZoneAssoc> UCE_CallDialRateZoneAssocRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_CallPricingSwitchAssoc", TargetColumn = "CallPricingGroupGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_CallPricingSwitchAssoc> UCE_CallPricingSwitchAssocRecords { get; set; }
        /// <summary>
        /// UCE_CallTypePricing rows are also reached from UCE_CallType and UCE_DialCodesGroup, each
        /// through its own GUID column.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_CallTypePricing", TargetColumn = "CallPricingGroupGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_CallTypePricing> UCE_CallTypePricingRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_ExchangeRate", TargetColumn = "CallPricingGroupGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_ExchangeRate> UCE_ExchangeRateRecords { get; set; }
        /// <summary>
        /// Sites point to their pricing group through the Call_Pricing_Group column.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Site", TargetColumn = "Call_Pricing_Group")]
        [Ignore]
        public IEnumerable<Site> SiteRecords { get; set; }

    }

}
