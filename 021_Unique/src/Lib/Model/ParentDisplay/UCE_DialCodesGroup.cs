/*
 * Extends the display dial-code group with its call-type prices and its dial codes, both keyed on
 * DialCodesGroupGUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_DialCodesGroup : Unique.Lib.Model.Display.UCE_DialCodesGroup {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_CallTypePricing", TargetColumn = "DialCodesGroupGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_CallTypePricing> UCE_CallTypePricingRecords { get; set; }
        /// <summary>
        /// Uses the ParentDisplay dial code, so each code carries its own rate-zone associations.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_DialCodes", TargetColumn = "DialCodesGroupGUID")]
        [Ignore]
        public IEnumerable<UCE_DialCode> UCE_DialCodeRecords { get; set; }

    }

}
