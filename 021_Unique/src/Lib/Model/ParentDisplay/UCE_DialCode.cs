/*
 * Extends the display dial code with its rate-zone association rows, matched from this GUID to
 * DialCodeGUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_DialCode : Unique.Lib.Model.Display.UCE_DialCode {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_CallDialRateZoneAssoc", TargetColumn = "DialCodeGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_CallDialRateZoneAssoc> UCE_CallDialRateZoneAssocRecords { get; set; }

    }

}
